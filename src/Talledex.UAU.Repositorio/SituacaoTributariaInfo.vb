' Carries eight values as overridable properties over non-nullable fields, with a column-name
' object cached per instance after its first request. Values arrive either all at once through the
' full constructor or one at a time through setters. Because none of the fields is nullable, every
' getter returns the stored value or its type default and never throws.
Option Explicit On
Option Infer On

''' <summary>
''' The object repreentation of the SituacaoTributaria table.
''' </summary>

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SituacaoTributariaInfo
    Inherits Talledex.UAU.DAL.Info

    Private _Num_st As Int32
    Private _Codigo_st As String
    Private _Descricao_st As String
    ''' <summary>
    ''' Byte, holding 0 through 255; reads 0 until set.
    ''' </summary>
    Private _Tipo_st As Byte
    ''' <summary>
    ''' Likewise a Byte, defaulting to 0.
    ''' </summary>
    Private _AtInat_st As Byte
    Private _UsrCad_st As String
    ''' <summary>
    ''' Reads DateTime.MinValue on an instance where it was never set.
    ''' </summary>
    Private _DataCad_st As DateTime
    ''' <summary>
    ''' Reads False on an instance from the parameterless constructor.
    ''' </summary>
    Private _ExigeTributacao_st As Boolean
    ''' <summary>
    ''' Nothing until ColumnNames first runs.
    ''' </summary>
    Private _columnNames As _SituacaoTributaria.SituacaoTributariaColumnNames
    ''' <summary>
    ''' Leaves numbers at 0, strings as Nothing, DataCad_st at DateTime.MinValue and
    ''' ExigeTributacao_st False.
    ''' </summary>
    Public Sub New()
      ' Intentionally empty
    End Sub


    Public Sub New(ByVal Num_st As Int32, ByVal Codigo_st As String, ByVal Descricao_st As String, ByVal Tipo_st As Byte, ByVal AtInat_st As Byte, ByVal UsrCad_st As String, ByVal DataCad_st As DateTime, ByVal ExigeTributacao_st As Boolean)

      ' Goes through the Overridable setters in parameter order, so derived overrides run during
      ' construction.
      Me.Num_st = Num_st
      Me.Codigo_st = Codigo_st
      Me.Descricao_st = Descricao_st
      Me.Tipo_st = Tipo_st
      Me.AtInat_st = AtInat_st
      Me.UsrCad_st = UsrCad_st
      Me.DataCad_st = DataCad_st
      Me.ExigeTributacao_st = ExigeTributacao_st
    End Sub


    Public Overridable Property Num_st() As Int32
      Get
        Return Me._Num_st
      End Get
      Set(ByVal value As Int32)
        Me._Num_st = value
      End Set
    End Property

    Public Overridable Property Codigo_st() As String
      Get
        Return Me._Codigo_st
      End Get
      Set(ByVal value As String)
        Me._Codigo_st = value
      End Set
    End Property

    Public Overridable Property Descricao_st() As String
      Get
        Return Me._Descricao_st
      End Get
      Set(ByVal value As String)
        Me._Descricao_st = value
      End Set
    End Property

    Public Overridable Property Tipo_st() As Byte
      Get
        Return Me._Tipo_st
      End Get
      Set(ByVal value As Byte)
        Me._Tipo_st = value
      End Set
    End Property

    Public Overridable Property AtInat_st() As Byte
      Get
        Return Me._AtInat_st
      End Get
      Set(ByVal value As Byte)
        Me._AtInat_st = value
      End Set
    End Property

    Public Overridable Property UsrCad_st() As String
      Get
        Return Me._UsrCad_st
      End Get
      Set(ByVal value As String)
        Me._UsrCad_st = value
      End Set
    End Property

    Public Overridable Property DataCad_st() As DateTime
      Get
        Return Me._DataCad_st
      End Get
      Set(ByVal value As DateTime)
        Me._DataCad_st = value
      End Set
    End Property

    Public Overridable Property ExigeTributacao_st() As Boolean
      Get
        Return Me._ExigeTributacao_st
      End Get
      Set(ByVal value As Boolean)
        Me._ExigeTributacao_st = value
      End Set
    End Property


    Public Function ColumnNames() As _SituacaoTributaria.SituacaoTributariaColumnNames
      ' Creates the object once, on the first call, and returns that same one afterward.
      If _columnNames Is Nothing Then _columnNames = New _SituacaoTributaria.SituacaoTributariaColumnNames
      Return _columnNames
    End Function
End Class
