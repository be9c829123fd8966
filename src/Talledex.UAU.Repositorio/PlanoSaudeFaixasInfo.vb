' Holds one band of a health-plan price table in memory: the band's start, its optional end, its
' value, the table and plan codes, and the date and user of the last change. Private fields sit
' behind overridable properties, and the full constructor sets all eight. Only the band end is
' Nullable. ColumnNames supplies a column-name helper that is created once per instance.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual publishes these properties to COM through a generated dual interface that follows
''' member order.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PlanoSaudeFaixasInfo
  Inherits Info

  Private _Num_psf As Integer
  Private _FaixaInicio_psf As Integer
  ''' <summary>
  ''' FaixaTermino_psf is the only Nullable field here. It is empty only under the parameterless
  ''' constructor, because the setter and the full constructor always give it a value.
  ''' </summary>
  Private _FaixaTermino_psf As Nullable(Of Integer)
  Private _ValorFaixa_psf As Double
  Private _DataAlt_psf As Date
  Private _CodPst_psf As Integer
  Private _CodPlano_psf As Integer
  Private _UsrAlt_psf As String

  Public Sub New()
  End Sub

  ''' <summary>
  ''' Routes each value through its property, so derived setter overrides run during construction.
  ''' FaixaTermino_psf is never left empty by this constructor.
  ''' </summary>
  Public Sub New(ByVal Num_psf As Integer, ByVal FaixaInicio_psf As Integer, ByVal FaixaTermino_psf As Integer, ByVal ValorFaixa_psf As Double, ByVal DataAlt_psf As Date, ByVal CodPst_psf As Integer, ByVal CodPlano_psf As Integer, ByVal UsrAlt_psf As String)
    Me.Num_psf = Num_psf
    Me.FaixaInicio_psf = FaixaInicio_psf
    Me.FaixaTermino_psf = FaixaTermino_psf
    Me.ValorFaixa_psf = ValorFaixa_psf
    Me.DataAlt_psf = DataAlt_psf
    Me.CodPst_psf = CodPst_psf
    Me.CodPlano_psf = CodPlano_psf
    Me.UsrAlt_psf = UsrAlt_psf
  End Sub

  Public Overridable Property Num_psf() As Integer
    Get
      Return _Num_psf
    End Get
    Set(ByVal value As Integer)
      _Num_psf = value
    End Set
  End Property

  Public Overridable Property FaixaInicio_psf() As Integer
    Get
      Return _FaixaInicio_psf
    End Get
    Set(ByVal value As Integer)
      _FaixaInicio_psf = value
    End Set
  End Property

  Public Overridable Property FaixaTermino_psf() As Integer
    Get
      ' Unwraps the band end. On an object whose end was never set, this read raises
      ' InvalidOperationException.
      Return _FaixaTermino_psf
    End Get
    Set(ByVal value As Integer)
      _FaixaTermino_psf = value
    End Set
  End Property

  Public Overridable Property ValorFaixa_psf() As Double
    Get
      Return _ValorFaixa_psf
    End Get
    Set(ByVal value As Double)
      _ValorFaixa_psf = value
    End Set
  End Property

  Public Overridable Property DataAlt_psf() As Date
    Get
      Return _DataAlt_psf
    End Get
    Set(ByVal value As Date)
      _DataAlt_psf = value
    End Set
  End Property

  Public Overridable Property CodPst_psf() As Integer
    Get
      Return _CodPst_psf
    End Get
    Set(ByVal value As Integer)
      _CodPst_psf = value
    End Set
  End Property

  Public Overridable Property CodPlano_psf() As Integer
    Get
      Return _CodPlano_psf
    End Get
    Set(ByVal value As Integer)
      _CodPlano_psf = value
    End Set
  End Property

  Public Overridable Property UsrAlt_psf() As String
    Get
      Return _UsrAlt_psf
    End Get
    Set(ByVal value As String)
      _UsrAlt_psf = value
    End Set
  End Property

  Private cib As _PlanoSaudeFaixas.PlanoSaudeFaixasColumnNames
  Public Function ColumnNames() As _PlanoSaudeFaixas.PlanoSaudeFaixasColumnNames
    ' Built on first use and then reused, so repeated calls on one instance return the same
    ' helper.
    If cib Is Nothing Then cib = New _PlanoSaudeFaixas.PlanoSaudeFaixasColumnNames
    Return cib
  End Function

End Class
