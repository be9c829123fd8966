' Represents one external-income record as a plain object built on Info, with thirteen Protected
' fields, each paired with an Overridable property that reads or writes it without checks. The
' thirteen-argument constructor sends each value through its setter, so overrides apply at
' construction. The parameterless constructor leaves every field at its type default. ColumnNames
' lazily creates and caches one column-name object per instance for criteria and sort expressions.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes a generated dual COM interface built from the public members, so changing their
''' names, order or types changes what COM callers see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RendimentosExternosREINFInfo
    Inherits Info
  
    Protected _NumRend_ree As Integer
    Protected _Empresa_ree As Short
    ''' <summary>
    ''' Date is a value type and cannot hold Nothing, so after the parameterless constructor
    ''' PeriodoApur_ree, DataFG_ree and DataCad_ree read Date.MinValue (1 January 0001), and an
    ''' unset date reads as that value.
    ''' </summary>
    Protected _PeriodoApur_ree As Date
    ''' <summary>
    ''' TpInscEstab_ree is a Byte, so it holds 0 through 255; the 0 seen after the parameterless
    ''' constructor cannot be told apart from an explicitly set 0.
    ''' </summary>
    Protected _TpInscEstab_ree As Byte
    Protected _NrInscEstab_ree As String
    Protected _Beneficiario_ree As String
    Protected _NatRend_ree As String
    Protected _DataFG_ree As Date
    ''' <summary>
    ''' ValorRendBruto_ree is held as a Double with no range or sign check, so any value the caller
    ''' sets, zero or negative included, is kept as given.
    ''' </summary>
    Protected _ValorRendBruto_ree As Double
    ''' <summary>
    ''' XMLEvento_ree is stored as a plain String; nothing here parses or checks its content as XML.
    ''' </summary>
    Protected _XMLEvento_ree As String
    Protected _IdRegistro_ree As String
    Protected _UsrCad_ree As String
    Protected _DataCad_ree As Date
#Region " Construtores "
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Parameters mirror the fields one to one and in field order; Me. picks the property over the
    ''' same-named parameter, and assigning through the setters lets derived overrides act on each
    ''' value as the object is built.
    ''' </summary>
    Public Sub New(ByVal NumRend_ree As Integer, ByVal Empresa_ree As Short, ByVal PeriodoApur_ree As Date, ByVal TpInscEstab_ree As Byte _
                  , ByVal NrInscEstab_ree As String, ByVal Beneficiario_ree As String, ByVal NatRend_ree As String, ByVal DataFG_ree As Date _
                  , ByVal ValorRendBruto_ree As Double, ByVal XMLEvento_ree As String, ByVal IdRegistro_ree As String, ByVal UsrCad_ree As String _
                  , ByVal DataCad_ree As Date)
        Me.NumRend_ree = NumRend_ree
        Me.Empresa_ree = Empresa_ree
        Me.PeriodoApur_ree = PeriodoApur_ree
        Me.TpInscEstab_ree = TpInscEstab_ree
        Me.NrInscEstab_ree = NrInscEstab_ree
        Me.Beneficiario_ree = Beneficiario_ree
        Me.NatRend_ree = NatRend_ree
        Me.DataFG_ree = DataFG_ree
        Me.ValorRendBruto_ree = ValorRendBruto_ree
        Me.XMLEvento_ree = XMLEvento_ree
        Me.IdRegistro_ree = IdRegistro_ree
        Me.UsrCad_ree = UsrCad_ree
        Me.DataCad_ree = DataCad_ree
    End Sub
#End Region

#Region " Propriedades "
    Public Overridable Property NumRend_ree() As Integer
        Get
            Return _NumRend_ree
        End Get
        Set(ByVal Value As Integer)
            _NumRend_ree = Value
        End Set
    End Property

    Public Overridable Property Empresa_ree() As Short
        Get
            Return _Empresa_ree
        End Get
        Set(ByVal Value As Short)
            _Empresa_ree = Value
        End Set
    End Property

    Public Overridable Property PeriodoApur_ree() As Date
        Get
            Return _PeriodoApur_ree
        End Get
        Set(ByVal Value As Date)
            _PeriodoApur_ree = Value
        End Set
    End Property

    Public Overridable Property TpInscEstab_ree() As Byte
        Get
            Return _TpInscEstab_ree
        End Get
        Set(ByVal Value As Byte)
            _TpInscEstab_ree = Value
        End Set
    End Property

    Public Overridable Property NrInscEstab_ree() As String
        Get
            Return _NrInscEstab_ree
        End Get
        Set(ByVal Value As String)
            _NrInscEstab_ree = Value
        End Set
    End Property

    Public Overridable Property Beneficiario_ree() As String
        Get
            Return _Beneficiario_ree
        End Get
        Set(ByVal Value As String)
            _Beneficiario_ree = Value
        End Set
    End Property

    Public Overridable Property NatRend_ree() As String
        Get
            Return _NatRend_ree
        End Get
        Set(ByVal Value As String)
            _NatRend_ree = Value
        End Set
    End Property

    Public Overridable Property DataFG_ree() As Date
        Get
            Return _DataFG_ree
        End Get
        Set(ByVal Value As Date)
            _DataFG_ree = Value
        End Set
    End Property

    Public Overridable Property ValorRendBruto_ree() As Double
        Get
            Return _ValorRendBruto_ree
        End Get
        Set(ByVal Value As Double)
            _ValorRendBruto_ree = Value
        End Set
    End Property

    Public Overridable Property XMLEvento_ree() As String
        Get
            Return _XMLEvento_ree
        End Get
        Set(ByVal Value As String)
            _XMLEvento_ree = Value
        End Set
    End Property

    Public Overridable Property IdRegistro_ree() As String
        Get
            Return _IdRegistro_ree
        End Get
        Set(ByVal Value As String)
            _IdRegistro_ree = Value
        End Set
    End Property

    Public Overridable Property UsrCad_ree() As String
        Get
            Return _UsrCad_ree
        End Get
        Set(ByVal Value As String)
            _UsrCad_ree = Value
        End Set
    End Property

    Public Overridable Property DataCad_ree() As Date
        Get
            Return _DataCad_ree
        End Get
        Set(ByVal Value As Date)
            _DataCad_ree = Value
        End Set
    End Property

#Region " ColumnNames "
    ' Usado pelo método ColumnNames() para evitar constante criação de objetos
    ' desnecessários.
    Dim cnj As _RendimentosExternosREINF.RendimentosExternosREINFColumnNames

#End Region
#End Region

#Region " Metodos "
        ''' <summary>
    ''' Retorna um objeto com os nomes das colunas da tabela ou view que esta
    ''' classe representa.  Pode ser usado ao criar expressões de critérios
    ''' (<c>Criteria</c>), ordenações (<c>SortOrder</c>) e assim por diante,
    ''' onde se necessita usar o nome da coluna.
    ''' </summary>
    Public Function ColumnNames() As _RendimentosExternosREINF.RendimentosExternosREINFColumnNames
        ' cnj starts as Nothing; the first call creates the column-name object and stores it, and
        ' every later call returns that stored reference, so calling ColumnNames in a loop builds
        ' only one object per instance.
        If cnj Is Nothing Then
            cnj = New _RendimentosExternosREINF.RendimentosExternosREINFColumnNames
        End If

        Return cnj
    End Function
#End Region

End Class
