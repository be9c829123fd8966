''' <summary>
''' Carries one set of values as typed fields behind overridable properties, filled either one
''' property at a time after New() or all at once by the full constructor in declaration order. Five
''' fields use Nullable storage while their properties expose the plain type: a setter can give such
''' a field a value but can never empty it, and reading one that was never set raises
''' InvalidOperationException. ColumnNames builds one _Abastecimento.AbastecimentoColumnNames per
''' instance on first use. AutoDual makes the runtime publish a dual COM interface from the public
''' members, so adding, removing or reordering them changes that interface for COM callers.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AbastecimentoInfo
Inherits Talledex.UAU.DAL.Info

#Region " Variáveis Locais "

    ''' <summary>
    ''' Private backing fields, so a derived class reaches them only through the overridable
    ''' properties. Until assigned, numeric fields hold 0, the plain Date holds DateTime.MinValue
    ''' and strings hold Nothing.
    ''' </summary>
    Private _NumSeq_Abas As Int32
    Private _NumPatEqu_Abas As Int32
    ''' <summary>
    ''' Int16 storage limits this value to -32768 through 32767.
    ''' </summary>
    Private _EmpObr_Abas As Int16
    Private _CodObr_Abas As String
    Private _HodometroInicial_Abas As Double
    Private _HodometroFinal_Abas As Double
    Private _Qtde_Abas As Double
    Private _ValorUnt_Abas As Double
    ''' <summary>
    ''' CodOperador, CodForn, DataAlt and Anexo, and no other field here, start with HasValue False.
    ''' They keep it only on an instance built by New() whose property was never assigned.
    ''' </summary>
    Private _CodOperador_Abas As Nullable(Of Int32)
    Private _CodForn_Abas As Nullable(Of Int32)
    ''' <summary>
    ''' Plain Date rather than Nullable, so an unset instance reports DateTime.MinValue here instead
    ''' of raising an error as DataAlt_Abas does.
    ''' </summary>
    Private _DataCad_Abas As Date
    Private _DataAlt_Abas As Nullable(Of Date)
    Private _UsrCad_Abas As String
    Private _UsrAlt_Abas As String
    ''' <summary>
    ''' Byte storage limits this value to 0 through 255.
    ''' </summary>
    Private _Anexo_Abas As Nullable(Of Byte)
    Private _CodTComb_Abas As String

#End Region

#Region " Construtores "

    ''' <summary>
    ''' Leaves every Nullable field empty, so CodOperador_Abas, CodForn_Abas, DataAlt_Abas and
    ''' Anexo_Abas must be set before they are read.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Every argument is a plain type, so this overload leaves no Nullable field empty; passing 0
    ''' for CodForn_Abas stores a real 0 with HasValue True.
    ''' </summary>
    Public Sub New( _
            ByVal NumSeq_Abas As Int32, _
            ByVal NumPatEqu_Abas As Int32, _
            ByVal EmpObr_Abas As Int16, _
            ByVal CodObr_Abas As String, _
            ByVal HodometroInicial_Abas As Double, _
            ByVal HodometroFinal_Abas As Double, _
            ByVal Qtde_Abas As Double, _
            ByVal ValorUnt_Abas As Double, _
            ByVal CodOperador_Abas As Int32, _
            ByVal CodForn_Abas As Int32, _
            ByVal DataCad_Abas As Date, _
            ByVal DataAlt_Abas As Date, _
            ByVal UsrCad_Abas As String, _
            ByVal UsrAlt_Abas As String, _
            ByVal Anexo_Abas As Byte, _
            ByVal CodTComb_Abas As String _
    )
        ' The base Info constructor runs before any member here is assigned.
        MyBase.New()
        ' Assigns through the properties, and Me. is needed because each parameter shadows its
        ' property. Because the properties are Overridable, a derived class's override runs during
        ' this constructor, before that class's own constructor body.
        Me.NumSeq_Abas = NumSeq_Abas
        Me.NumPatEqu_Abas = NumPatEqu_Abas
        Me.EmpObr_Abas = EmpObr_Abas
        Me.CodObr_Abas = CodObr_Abas
        Me.HodometroInicial_Abas = HodometroInicial_Abas
        Me.HodometroFinal_Abas = HodometroFinal_Abas
        Me.Qtde_Abas = Qtde_Abas
        Me.ValorUnt_Abas = ValorUnt_Abas
        Me.CodOperador_Abas = CodOperador_Abas
        Me.CodForn_Abas = CodForn_Abas
        Me.DataCad_Abas = DataCad_Abas
        Me.DataAlt_Abas = DataAlt_Abas
        Me.UsrCad_Abas = UsrCad_Abas
        Me.UsrAlt_Abas = UsrAlt_Abas
        Me.Anexo_Abas = Anexo_Abas
        Me.CodTComb_Abas = CodTComb_Abas
    End Sub

#End Region

#Region " Propriedades "

    Public Overridable Property NumSeq_Abas() As Int32
        Get
            Return _NumSeq_Abas
        End Get
        Set(ByVal Value As Int32)
            _NumSeq_Abas = Value
        End Set
    End Property

    Public Overridable Property NumPatEqu_Abas() As Int32
        Get
            Return _NumPatEqu_Abas
        End Get
        Set(ByVal Value As Int32)
            _NumPatEqu_Abas = Value
        End Set
    End Property

    Public Overridable Property EmpObr_Abas() As Int16
        Get
            Return _EmpObr_Abas
        End Get
        Set(ByVal Value As Int16)
            _EmpObr_Abas = Value
        End Set
    End Property

    Public Overridable Property CodObr_Abas() As String
        Get
            Return _CodObr_Abas
        End Get
        Set(ByVal Value As String)
            _CodObr_Abas = Value
        End Set
    End Property

    Public Overridable Property HodometroInicial_Abas() As Double
        Get
            Return _HodometroInicial_Abas
        End Get
        Set(ByVal Value As Double)
            _HodometroInicial_Abas = Value
        End Set
    End Property

    Public Overridable Property HodometroFinal_Abas() As Double
        Get
            Return _HodometroFinal_Abas
        End Get
        Set(ByVal Value As Double)
            _HodometroFinal_Abas = Value
        End Set
    End Property

    Public Overridable Property Qtde_Abas() As Double
        Get
            Return _Qtde_Abas
        End Get
        Set(ByVal Value As Double)
            _Qtde_Abas = Value
        End Set
    End Property

    Public Overridable Property ValorUnt_Abas() As Double
        Get
            Return _ValorUnt_Abas
        End Get
        Set(ByVal Value As Double)
            _ValorUnt_Abas = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter narrows Nullable(Of Int32) to Int32: a stored 7 comes back as 7, and an empty
    ''' field raises InvalidOperationException.
    ''' </summary>
    Public Overridable Property CodOperador_Abas() As Int32
        Get
            Return _CodOperador_Abas
        End Get
        Set(ByVal Value As Int32)
            _CodOperador_Abas = Value
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as CodOperador_Abas: the setter stores 12 with HasValue True, and no value
    ''' given here can return the field to empty.
    ''' </summary>
    Public Overridable Property CodForn_Abas() As Int32
        Get
            Return _CodForn_Abas
        End Get
        Set(ByVal Value As Int32)
            _CodForn_Abas = Value
        End Set
    End Property

    Public Overridable Property DataCad_Abas() As Date
        Get
            Return _DataCad_Abas
        End Get
        Set(ByVal Value As Date)
            _DataCad_Abas = Value
        End Set
    End Property

    ''' <summary>
    ''' Reading this on an unassigned instance raises InvalidOperationException rather than
    ''' returning DateTime.MinValue as DataCad_Abas does.
    ''' </summary>
    Public Overridable Property DataAlt_Abas() As Date
        Get
            Return _DataAlt_Abas
        End Get
        Set(ByVal Value As Date)
            _DataAlt_Abas = Value
        End Set
    End Property

    Public Overridable Property UsrCad_Abas() As String
        Get
            Return _UsrCad_Abas
        End Get
        Set(ByVal Value As String)
            _UsrCad_Abas = Value
        End Set
    End Property

    Public Overridable Property UsrAlt_Abas() As String
        Get
            Return _UsrAlt_Abas
        End Get
        Set(ByVal Value As String)
            _UsrAlt_Abas = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter narrows Nullable(Of Byte) to Byte, so it fails on an empty field just as the
    ''' Int32 properties do.
    ''' </summary>
    Public Overridable Property Anexo_Abas() As Byte
        Get
            Return _Anexo_Abas
        End Get
        Set(ByVal Value As Byte)
            _Anexo_Abas = Value
        End Set
    End Property

    Public Overridable Property CodTComb_Abas() As String
        Get
            Return _CodTComb_Abas
        End Get
        Set(ByVal Value As String)
            _CodTComb_Abas = Value
        End Set
    End Property

#End Region

#Region " Classes Internas "

    ''' <summary>
    ''' Cache for ColumnNames; stays Nothing until the first call.
    ''' </summary>
    Private _ColumnNames As _Abastecimento.AbastecimentoColumnNames

    ''' <summary>
    ''' Creates the column-name object on the first call and returns that same instance on every
    ''' later call for this object.
    ''' </summary>
    Public Function ColumnNames() As _Abastecimento.AbastecimentoColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _Abastecimento.AbastecimentoColumnNames
        End If
        Return _ColumnNames
    End Function

#End Region

End Class
