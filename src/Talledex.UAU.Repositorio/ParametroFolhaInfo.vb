' Carries seventeen parameter values as a COM-visible data object derived from Info. Most fields
' are nullable, while their properties expose plain Double, Byte, Boolean or Int32, so the setters
' wrap values and the getters unwrap them with .Value. Only Num_parF, TipoBaseIrrf_ParF and
' VersaoESocial_parF are stored directly. The seventeen-argument constructor gives every field a
' value, whereas the empty constructor leaves the nullable ones empty until their setters run.
' ColumnNames lazily builds and caches a column-names object from the ParametroFolha contract.
Option Explicit On
Imports Talledex.UAU.DAL
Imports System
Imports _ParametroFolha = Talledex.UAU.ContratoFolha.ParametroFolha
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual exposes a generated COM interface with the public properties and ColumnNames.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ParametroFolhaInfo
Inherits Info
#Region "Atributos"
''' <summary>
''' The fields are Private, so derived classes reach them only through the Overridable properties.
''' </summary>
Private _Num_parF As Int32
''' <summary>
''' This and the other nullable fields start without a value, and each matching getter reads .Value,
''' so a property must be set before it is read.
''' </summary>
Private _DescIRDep_parF As System.Nullable(Of Double)
Private _IsencaoIR_parF As System.Nullable(Of Double)
Private _AbonoSal_parF As System.Nullable(Of Double)
Private _PisoAbono_parF As System.Nullable(Of Double)
Private _MenorNota_parF As System.Nullable(Of Byte)
Private _PisoSal_parF As System.Nullable(Of Double)
Private _SalFamMin_parF As System.Nullable(Of Double)
Private _BaseFamMin_parF As System.Nullable(Of Double)
Private _SalFamMax_parF As System.Nullable(Of Double)
Private _BaseFamMax_parF As System.Nullable(Of Double)
''' <summary>
''' This is a plain Boolean, so it reads False when never set, unlike the nullable flags below.
''' </summary>
Private _TipoBaseIrrf_ParF As Boolean
Private _Anexos_parF As System.Nullable(Of Byte)
Private _IndFeriasDifRescisao_parF As System.Nullable(Of Boolean)
Private _FeriasSequencia_ParF As System.Nullable(Of Boolean)
Private _DiasAfastPerdaFerias_parF As System.Nullable(Of Int32)
''' <summary>
''' This string is Nothing until it is assigned, and its getter returns it unchanged.
''' </summary>
Private _VersaoESocial_parF As String
'Acesso a colunas
Private ceq As _ParametroFolha.ParametroFolhaColumnNames
#End Region

''' <summary>
''' Leaves every nullable field without a value. For example, reading DescIRDep_parF before setting
''' it raises InvalidOperationException, while Num_parF reads 0.
''' </summary>
Public Sub New()
End Sub

Public Sub New(
        ByVal Num_parF As Int32 _
        , ByVal DescIRDep_parF As Double _
        , ByVal IsencaoIR_parF As Double _
        , ByVal AbonoSal_parF As Double _
        , ByVal PisoAbono_parF As Double _
        , ByVal MenorNota_parF As Byte _
        , ByVal PisoSal_parF As Double _
        , ByVal SalFamMin_parF As Double _
        , ByVal BaseFamMin_parF As Double _
        , ByVal SalFamMax_parF As Double _
        , ByVal BaseFamMax_parF As Double _
        , ByVal TipoBaseIrrf_ParF As Boolean _
        , ByVal Anexos_parF As Byte _
        , ByVal IndFeriasDifRescisao_parF As Boolean _
        , ByVal FeriasSequencia_ParF As Boolean _
        , ByVal DiasAfastPerdaFerias_parF As Int32 _
        , ByVal VersaoESocial_parF As String _
        )
    ' Every assignment goes through an Overridable property, so each nullable field receives a
    ' value and subclass setter overrides run during construction.
    Me.Num_parF = Num_parF
    Me.DescIRDep_parF = DescIRDep_parF
    Me.IsencaoIR_parF = IsencaoIR_parF
    Me.AbonoSal_parF = AbonoSal_parF
    Me.PisoAbono_parF = PisoAbono_parF
    Me.MenorNota_parF = MenorNota_parF
    Me.PisoSal_parF = PisoSal_parF
    Me.SalFamMin_parF = SalFamMin_parF
    Me.BaseFamMin_parF = BaseFamMin_parF
    Me.SalFamMax_parF = SalFamMax_parF
    Me.BaseFamMax_parF = BaseFamMax_parF
    Me.TipoBaseIrrf_ParF = TipoBaseIrrf_ParF
    Me.Anexos_parF = Anexos_parF
    Me.IndFeriasDifRescisao_parF = IndFeriasDifRescisao_parF
    Me.FeriasSequencia_ParF = FeriasSequencia_ParF
    Me.DiasAfastPerdaFerias_parF = DiasAfastPerdaFerias_parF
    Me.VersaoESocial_parF = VersaoESocial_parF
End Sub

#Region " Propriedades "


Public Overridable Property Num_parF() As Int32
    Get
        Return _Num_parF
    End Get
    Set(ByVal Value As Int32)
        _Num_parF = Value
    End Set
End Property


Public Overridable Property DescIRDep_parF() As Double
    Get
        ' Unwraps the nullable with .Value. After DescIRDep_parF = 12.5 this returns 12.5; before
        ' any set it throws.
        Return _DescIRDep_parF.Value
    End Get
    Set(ByVal Value As Double)
        ' The Double is implicitly wrapped into the nullable field, and this property cannot reset
        ' the field to no value.
        _DescIRDep_parF = Value
    End Set
End Property

Public Overridable Property IsencaoIR_parF() As Double
    Get
        Return _IsencaoIR_parF.Value
    End Get
    Set(ByVal Value As Double)

        _IsencaoIR_parF = Value
    End Set
End Property


Public Overridable Property AbonoSal_parF() As Double
    Get
        Return _AbonoSal_parF.Value
    End Get
    Set(ByVal Value As Double)
        _AbonoSal_parF = Value
    End Set
End Property


Public Overridable Property PisoAbono_parF() As Double
    Get
        Return _PisoAbono_parF.Value
    End Get
    Set(ByVal Value As Double)

        _PisoAbono_parF = Value
    End Set
End Property


Public Overridable Property MenorNota_parF() As Byte
    Get
        ' Once set, this returns a Byte between 0 and 255. Until then, .Value throws.
        Return _MenorNota_parF.Value
    End Get
    Set(ByVal Value As Byte)
        _MenorNota_parF = Value
    End Set
End Property


Public Overridable Property PisoSal_parF() As Double
    Get
        Return _PisoSal_parF.Value
    End Get
    Set(ByVal Value As Double)
        _PisoSal_parF = Value
    End Set
End Property


Public Overridable Property SalFamMin_parF() As Double
    Get
        Return _SalFamMin_parF.Value
    End Get
    Set(ByVal Value As Double)

        _SalFamMin_parF = Value
    End Set
End Property


Public Overridable Property BaseFamMin_parF() As Double
    Get
        Return _BaseFamMin_parF.Value
    End Get
    Set(ByVal Value As Double)

        _BaseFamMin_parF = Value
    End Set
End Property


Public Overridable Property SalFamMax_parF() As Double
    Get
        Return _SalFamMax_parF.Value
    End Get
    Set(ByVal Value As Double)

        _SalFamMax_parF = Value
    End Set
End Property


Public Overridable Property BaseFamMax_parF() As Double
    Get
        Return _BaseFamMax_parF.Value
    End Get
    Set(ByVal Value As Double)
        _BaseFamMax_parF = Value
    End Set
End Property

Public Overridable Property TipoBaseIrrf_ParF() As Boolean
    Get
        ' Reads the plain field, so unlike the nullable-backed properties this never throws.
        Return _TipoBaseIrrf_ParF
    End Get
    Set(ByVal Value As Boolean)

        _TipoBaseIrrf_ParF = Value
    End Set
End Property

Public Overridable Property Anexos_parF() As Byte
    Get
        Return _Anexos_parF.Value
    End Get
    Set(ByVal Value As Byte)
        _Anexos_parF = Value
    End Set
End Property


Public Overridable Property IndFeriasDifRescisao_parF() As Boolean
    Get
        Return _IndFeriasDifRescisao_parF.Value
    End Get
    Set(ByVal Value As Boolean)
        _IndFeriasDifRescisao_parF = Value
    End Set
End Property


Public Overridable Property FeriasSequencia_ParF() As Boolean
    Get
        Return _FeriasSequencia_ParF.Value
    End Get
    Set(ByVal Value As Boolean)
        _FeriasSequencia_ParF = Value
    End Set
End Property


Public Overridable Property DiasAfastPerdaFerias_parF() As Int32
    Get
        ' Unwraps the nullable Int32 and requires a prior set, just like the Double and Boolean
        ' properties above.
        Return _DiasAfastPerdaFerias_parF.Value
    End Get
    Set(ByVal Value As Int32)

        _DiasAfastPerdaFerias_parF = Value
    End Set
End Property

Public Overridable Property VersaoESocial_parF() As String
    Get
        Return _VersaoESocial_parF
    End Get
    Set(ByVal Value As String)
        _VersaoESocial_parF = Value
    End Set
End Property

#End Region

''' <summary>
''' ceq is built on the first call only, and the same object is returned on every later call for
''' this instance.
''' </summary>
Public Function ColumnNames() As _ParametroFolha.ParametroFolhaColumnNames
    If ceq Is Nothing Then
        ceq = New _ParametroFolha.ParametroFolhaColumnNames
    End If
    Return ceq
End Function
End Class
