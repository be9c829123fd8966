' Holds the twenty values of one _QualificacaoFornecedor record in a COM-visible object. The full
' constructor passes every argument through its Overridable property, so overrides in derived
' classes run during construction. Backing fields are Protected. Five of them (Quali_Quali,
' DtQuali_Quali, Resultado_Quali, DtCad_Quali, DtAlt_Quali) are Nullable, and their getters throw
' until a value has been assigned. The remaining fields are plain strings, an Integer and a Short
' that default to Nothing or 0. ColumnNames returns a column-name object that is built once for
' each instance.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual lists every public member in a COM dual interface in class order. Num_Quali, declared
''' last, therefore comes last in that interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class QualificacaoFornecedorInfo
  Inherits Info


  ''' <summary>
  ''' On an instance built this way, the five Nullable-backed properties throw
  ''' InvalidOperationException when read until each one is set.
  ''' </summary>
  Public Sub New()
  End Sub


  ''' <summary>
  ''' Assigns Num_Quali first even though its property is declared last; the order is harmless
  ''' because each setter writes only its own field. Passing Nothing for Resultado_Quali stores 0 as
  ''' a present value, and passing Nothing for DtAlt_Quali stores Date.MinValue, so none of the
  ''' Nullable fields is left empty after this constructor.
  ''' </summary>
  Public Sub New( _
    ByVal Num_Quali As Integer, _
    ByVal CodPes_Quali As Integer, _
    ByVal Quali_Quali As Byte, _
    ByVal DtQuali_Quali As Date, _
    ByVal Resultado_Quali As Single, _
    ByVal ComResal_Quali As String, _
    ByVal SisQuali_Quali As String, _
    ByVal Visita_Quali As String, _
    ByVal NotaVisita_Quali As String, _
    ByVal Verificar_Quali As String, _
    ByVal NotaVerificar_Quali As String, _
    ByVal Entrevista_Quali As String, _
    ByVal NotaEntrevista_Quali As String, _
    ByVal Outros_Quali As String, _
    ByVal NotaOutros_Quali As String, _
    ByVal UsrCad_Quali As String, _
    ByVal DtCad_Quali As Date, _
    ByVal UsrAlt_Quali As String, _
    ByVal DtAlt_Quali As Date, _
    ByVal Emp_Quali As Short _
    )
    Me.Num_Quali = Num_Quali
    Me.CodPes_Quali = CodPes_Quali
    Me.Quali_Quali = Quali_Quali
    Me.DtQuali_Quali = DtQuali_Quali
    Me.Resultado_Quali = Resultado_Quali
    Me.ComResal_Quali = ComResal_Quali
    Me.SisQuali_Quali = SisQuali_Quali
    Me.Visita_Quali = Visita_Quali
    Me.NotaVisita_Quali = NotaVisita_Quali
    Me.Verificar_Quali = Verificar_Quali
    Me.NotaVerificar_Quali = NotaVerificar_Quali
    Me.Entrevista_Quali = Entrevista_Quali
    Me.NotaEntrevista_Quali = NotaEntrevista_Quali
    Me.Outros_Quali = Outros_Quali
    Me.NotaOutros_Quali = NotaOutros_Quali
    Me.UsrCad_Quali = UsrCad_Quali
    Me.DtCad_Quali = DtCad_Quali
    Me.UsrAlt_Quali = UsrAlt_Quali
    Me.DtAlt_Quali = DtAlt_Quali
    Me.Emp_Quali = Emp_Quali
  End Sub

#Region " Propriedades - Exceto primary key(s) "

  ''' <summary>
  ''' Protected, as are all backing fields here, so a derived class can set the Nullable ones back
  ''' to Nothing, which the properties themselves cannot do.
  ''' </summary>
  Protected _CodPes_Quali As Integer


  Public Overridable Property CodPes_Quali() As Integer
    Get
      Return Me._CodPes_Quali
    End Get
    Set(ByVal Value As Integer)
      Me._CodPes_Quali = Value
    End Set
  End Property

  ''' <summary>
  ''' Empty until assigned. The Byte property has no way to clear it.
  ''' </summary>
  Protected _Quali_Quali As System.Nullable(Of Byte)


  Public Overridable Property Quali_Quali() As Byte
    Get
      ' Throws InvalidOperationException when the field is empty.
      Return Me._Quali_Quali.Value
    End Get
    Set(ByVal Value As Byte)
      Me._Quali_Quali = New System.Nullable(Of Byte)(Value)
    End Set
  End Property

  Protected _DtQuali_Quali As System.Nullable(Of Date)


  Public Overridable Property DtQuali_Quali() As Date
    Get
      Return Me._DtQuali_Quali.Value
    End Get
    Set(ByVal Value As Date)
      Me._DtQuali_Quali = New System.Nullable(Of Date)(Value)
    End Set
  End Property

  ''' <summary>
  ''' Single keeps only about seven significant digits, so a value such as 1234567.89 is stored as
  ''' 1234568.
  ''' </summary>
  Protected _Resultado_Quali As System.Nullable(Of Single)


  Public Overridable Property Resultado_Quali() As Single
    Get
      ' Throws if Resultado_Quali has never been assigned.
      Return Me._Resultado_Quali.Value
    End Get
    Set(ByVal Value As Single)
      ' A result of 0 is stored as a present value, distinct from an empty field.
      Me._Resultado_Quali = New System.Nullable(Of Single)(Value)
    End Set
  End Property

  ''' <summary>
  ''' The free-text fields from here down to NotaOutros_Quali are plain strings kept exactly as
  ''' given, so Nothing and an empty string stay distinct.
  ''' </summary>
  Protected _ComResal_Quali As String


  Public Overridable Property ComResal_Quali() As String
    Get
      Return Me._ComResal_Quali
    End Get
    Set(ByVal Value As String)
      Me._ComResal_Quali = Value
    End Set
  End Property

  Protected _SisQuali_Quali As String


  Public Overridable Property SisQuali_Quali() As String
    Get
      Return Me._SisQuali_Quali
    End Get
    Set(ByVal Value As String)
      Me._SisQuali_Quali = Value
    End Set
  End Property

  Protected _Visita_Quali As String


  Public Overridable Property Visita_Quali() As String
    Get
      Return Me._Visita_Quali
    End Get
    Set(ByVal Value As String)
      Me._Visita_Quali = Value
    End Set
  End Property

  Protected _NotaVisita_Quali As String


  Public Overridable Property NotaVisita_Quali() As String
    Get
      Return Me._NotaVisita_Quali
    End Get
    Set(ByVal Value As String)
      Me._NotaVisita_Quali = Value
    End Set
  End Property

  Protected _Verificar_Quali As String


  Public Overridable Property Verificar_Quali() As String
    Get
      Return Me._Verificar_Quali
    End Get
    Set(ByVal Value As String)
      Me._Verificar_Quali = Value
    End Set
  End Property

  Protected _NotaVerificar_Quali As String


  Public Overridable Property NotaVerificar_Quali() As String
    Get
      Return Me._NotaVerificar_Quali
    End Get
    Set(ByVal Value As String)
      Me._NotaVerificar_Quali = Value
    End Set
  End Property

  Protected _Entrevista_Quali As String


  Public Overridable Property Entrevista_Quali() As String
    Get
      Return Me._Entrevista_Quali
    End Get
    Set(ByVal Value As String)
      Me._Entrevista_Quali = Value
    End Set
  End Property

  Protected _NotaEntrevista_Quali As String


  Public Overridable Property NotaEntrevista_Quali() As String
    Get
      Return Me._NotaEntrevista_Quali
    End Get
    Set(ByVal Value As String)
      Me._NotaEntrevista_Quali = Value
    End Set
  End Property

  Protected _Outros_Quali As String


  Public Overridable Property Outros_Quali() As String
    Get
      Return Me._Outros_Quali
    End Get
    Set(ByVal Value As String)
      Me._Outros_Quali = Value
    End Set
  End Property

  Protected _NotaOutros_Quali As String


  Public Overridable Property NotaOutros_Quali() As String
    Get
      Return Me._NotaOutros_Quali
    End Get
    Set(ByVal Value As String)
      Me._NotaOutros_Quali = Value
    End Set
  End Property

  Protected _UsrCad_Quali As String


  Public Overridable Property UsrCad_Quali() As String
    Get
      Return Me._UsrCad_Quali
    End Get
    Set(ByVal Value As String)
      Me._UsrCad_Quali = Value
    End Set
  End Property

  ''' <summary>
  ''' Same Nullable pattern as _DtQuali_Quali; reading it before assignment throws.
  ''' </summary>
  Protected _DtCad_Quali As System.Nullable(Of Date)


  Public Overridable Property DtCad_Quali() As Date
    Get
      Return Me._DtCad_Quali.Value
    End Get
    Set(ByVal Value As Date)
      Me._DtCad_Quali = New System.Nullable(Of Date)(Value)
    End Set
  End Property

  Protected _UsrAlt_Quali As String


  Public Overridable Property UsrAlt_Quali() As String
    Get
      Return Me._UsrAlt_Quali
    End Get
    Set(ByVal Value As String)
      Me._UsrAlt_Quali = Value
    End Set
  End Property

  ''' <summary>
  ''' Empty until assigned. An instance whose DtAlt_Quali setter was never called throws on read.
  ''' </summary>
  Protected _DtAlt_Quali As System.Nullable(Of Date)


  Public Overridable Property DtAlt_Quali() As Date
    Get
      Return Me._DtAlt_Quali.Value
    End Get
    Set(ByVal Value As Date)
      Me._DtAlt_Quali = New System.Nullable(Of Date)(Value)
    End Set
  End Property

  Protected _Emp_Quali As Short


  Public Overridable Property Emp_Quali() As Short
    Get
      Return Me._Emp_Quali
    End Get
    Set(ByVal Value As Short)
      Me._Emp_Quali = Value
    End Set
  End Property

  ''' <summary>
  ''' Although it sits inside the region, this field is set first by the full constructor.
  ''' </summary>
  Protected _Num_Quali As Integer

  
  Public Overridable Property Num_Quali() As Integer
    Get
      Return Me._Num_Quali
    End Get
    Set(ByVal Value As Integer)
      Me._Num_Quali = Value
    End Set
  End Property

#End Region

  ''' <summary>
  ''' Builds the column-name object on the first call, caches it in clc, and returns the same object
  ''' on every later call on this instance.
  ''' </summary>
  Public Function ColumnNames() As _QualificacaoFornecedor.QualificacaoFornecedorColumnNames
    If clc Is Nothing Then
      clc = New _QualificacaoFornecedor.QualificacaoFornecedorColumnNames
    End If
    ColumnNames = clc
  End Function

  Private clc As _QualificacaoFornecedor.QualificacaoFornecedorColumnNames
End Class
