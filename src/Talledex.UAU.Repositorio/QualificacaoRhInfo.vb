' Holds the nine values of one _QualificacaoRh record in a COM-visible object. The full
' constructor passes each argument through its Overridable property, and ColumnNames returns a
' column-name object created once per instance. Backing fields are Private, so derived classes can
' reach them only through the properties. Anexos_qRh and DtRetorno_qRh sit on Nullable fields and
' throw when read before assignment, while DtGeracao_qRh is a plain Date that defaults to
' Date.MinValue.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes every public member to COM in class order.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class QualificacaoRhInfo
  Inherits Info

 
  ''' <summary>
  ''' On an instance built this way, reading Anexos_qRh or DtRetorno_qRh throws
  ''' InvalidOperationException until each is set.
  ''' </summary>
  Public Sub New()
  End Sub


  ''' <summary>
  ''' Passing Nothing for DtRetorno_qRh stores Date.MinValue as a present value, so after this
  ''' constructor neither Nullable field is empty.
  ''' </summary>
  Public Sub New( _
    ByVal NumCapRH_qRh As Integer, _
    ByVal Status_qRh As Byte, _
    ByVal Anexos_qRh As Byte, _
    ByVal NomeArquivo_qRh As String, _
    ByVal LogErro_qRh As String, _
    ByVal DtGeracao_qRh As Date, _
    ByVal UsrGeracao_qRh As String, _
    ByVal DtRetorno_qRh As Date, _
    ByVal UsrRetorno_qRh As String _
    )
    Me.NumCapRH_qRh = NumCapRH_qRh
    Me.Status_qRh = Status_qRh
    Me.Anexos_qRh = Anexos_qRh
    Me.NomeArquivo_qRh = NomeArquivo_qRh
    Me.LogErro_qRh = LogErro_qRh
    Me.DtGeracao_qRh = DtGeracao_qRh
    Me.UsrGeracao_qRh = UsrGeracao_qRh
    Me.DtRetorno_qRh = DtRetorno_qRh
    Me.UsrRetorno_qRh = UsrRetorno_qRh
  End Sub

#Region " Propriedades - Exceto primary key(s) "

  Private _NumCapRH_qRh As Integer


  Public Overridable Property NumCapRH_qRh() As Integer
    Get
      Return Me._NumCapRH_qRh
    End Get
    Set(ByVal Value As Integer)
      Me._NumCapRH_qRh = Value
    End Set
  End Property

  Private _Status_qRh As Byte


  Public Overridable Property Status_qRh() As Byte
    Get
      Return Me._Status_qRh
    End Get
    Set(ByVal Value As Byte)
      Me._Status_qRh = Value
    End Set
  End Property

  ''' <summary>
  ''' Empty until assigned, and the Byte property cannot clear it again.
  ''' </summary>
  Private _Anexos_qRh As System.Nullable(Of Byte)


  Public Overridable Property Anexos_qRh() As Byte
    Get
      ' Throws InvalidOperationException when the field is empty.
      Return Me._Anexos_qRh.Value
    End Get
    Set(ByVal Value As Byte)
      Me._Anexos_qRh = New System.Nullable(Of Byte)(Value)
    End Set
  End Property

  Private _NomeArquivo_qRh As String


  Public Overridable Property NomeArquivo_qRh() As String
    Get
      Return Me._NomeArquivo_qRh
    End Get
    Set(ByVal Value As String)
      Me._NomeArquivo_qRh = Value
    End Set
  End Property

  Private _LogErro_qRh As String


  Public Overridable Property LogErro_qRh() As String
    Get
      Return Me._LogErro_qRh
    End Get
    Set(ByVal Value As String)
      Me._LogErro_qRh = Value
    End Set
  End Property

  Private _DtGeracao_qRh As Date


  Public Overridable Property DtGeracao_qRh() As Date
    Get
      Return Me._DtGeracao_qRh
    End Get
    Set(ByVal Value As Date)
      Me._DtGeracao_qRh = Value
    End Set
  End Property

  Private _UsrGeracao_qRh As String


  Public Overridable Property UsrGeracao_qRh() As String
    Get
      Return Me._UsrGeracao_qRh
    End Get
    Set(ByVal Value As String)
      Me._UsrGeracao_qRh = Value
    End Set
  End Property

  ''' <summary>
  ''' Same Nullable pattern as _Anexos_qRh, here for a Date.
  ''' </summary>
  Private _DtRetorno_qRh As System.Nullable(Of Date)


  Public Overridable Property DtRetorno_qRh() As Date
    Get
      ' Throws while empty, unlike DtGeracao_qRh, which reads as Date.MinValue when unset.
      Return Me._DtRetorno_qRh.Value
    End Get
    Set(ByVal Value As Date)
      Me._DtRetorno_qRh = New System.Nullable(Of Date)(Value)
    End Set
  End Property

  Private _UsrRetorno_qRh As String


  Public Overridable Property UsrRetorno_qRh() As String
    Get
      Return Me._UsrRetorno_qRh
    End Get
    Set(ByVal Value As String)
      Me._UsrRetorno_qRh = Value
    End Set
  End Property

#End Region

  ''' <summary>
  ''' Creates the column-name object on the first call, caches it in cld, and returns that same
  ''' object on every later call on this instance.
  ''' </summary>
  Public Function ColumnNames() As _QualificacaoRh.QualificacaoRhColumnNames
    If cld Is Nothing Then
      cld = New _QualificacaoRh.QualificacaoRhColumnNames
    End If
    ColumnNames = cld
  End Function

  Private cld As _QualificacaoRh.QualificacaoRhColumnNames
End Class
