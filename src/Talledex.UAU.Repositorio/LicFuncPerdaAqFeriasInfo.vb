' Holds one record of seven values: the integer keys NumCapRH_LfPAqF, NumLF_LfPAqF and
' NumMot_LfPAqF, three dates, and the registering user. It is an Info subclass exposed to COM
' through AutoDual. No field is Nullable, so every getter returns its stored value directly and
' never throws. After the parameterless constructor the numbers read 0, the dates read as the
' earliest Date, and the user string reads Nothing. ColumnNames returns one lazily built
' column-name object for each instance.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> Public Class LicFuncPerdaAqFeriasInfo
    Inherits Info

#Region "Declarações internas"
    Private _NumCapRH_LfPAqF As Integer
    ''' <summary>
    ''' NumLF_LfPAqF is an Int16, so it accepts only -32768 through 32767, while the other two
    ''' numeric keys are Integer.
    ''' </summary>
    Private _NumLF_LfPAqF As Int16
    Private _NumMot_LfPAqF As Integer
    ''' <summary>
    ''' Three plain Date fields: an unset one is indistinguishable from a date actually stored as
    ''' the earliest Date.
    ''' </summary>
    Private _DataAnoAq_LfPAqF As Date
    Private _DtBaseFeriasAnt_LfPAqF As Date
    Private _DataCad_LfPAqF As Date
    Private _UsrCad_LfPAqF As String
#End Region

#Region "Construtors e Destructors"
    ''' <summary>
    ''' Construtor
    ''' Construtor vazio
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Construtor
    ''' Construtor com alusão aos dados
    ''' </summary>
    Public Sub New(ByVal NumCapRH_LfPAqF As Int32, ByVal NumLF_LfPAqF As Int16, ByVal NumMot_LfPAqF As Int32, ByVal DataAnoAq_LfPAqF As Date, ByVal DtBaseFeriasAnt_LfPAqF As Date, ByVal DataCad_LfPAqF As Date, ByVal UsrCad_LfPAqF As String)
        MyBase.New()
        ' Values pass through the Overridable setters in parameter order. Passing Nothing for a
        ' date argument stores the earliest Date, and for a number stores 0.
        Me.NumCapRH_LfPAqF = NumCapRH_LfPAqF
        Me.NumLF_LfPAqF = NumLF_LfPAqF
        Me.NumMot_LfPAqF = NumMot_LfPAqF
        Me.DataAnoAq_LfPAqF = DataAnoAq_LfPAqF
        Me.DtBaseFeriasAnt_LfPAqF = DtBaseFeriasAnt_LfPAqF
        Me.DataCad_LfPAqF = DataCad_LfPAqF
        Me.UsrCad_LfPAqF = UsrCad_LfPAqF
    End Sub
#End Region

#Region "Propriedades"

    Public Overridable Property NumCapRH_LfPAqF() As Integer
        Get
            Return Me._NumCapRH_LfPAqF
        End Get
        Set(ByVal value As Integer)
            Me._NumCapRH_LfPAqF = value
        End Set
    End Property

    Public Overridable Property NumLF_LfPAqF() As Int16
        Get
            Return Me._NumLF_LfPAqF
        End Get
        Set(ByVal value As Int16)
            Me._NumLF_LfPAqF = value
        End Set
    End Property

    Public Overridable Property NumMot_LfPAqF() As Integer
        Get
            Return Me._NumMot_LfPAqF
        End Get
        Set(ByVal value As Integer)
            Me._NumMot_LfPAqF = value
        End Set
    End Property

    Public Overridable Property DataAnoAq_LfPAqF() As Date
        Get
            Return Me._DataAnoAq_LfPAqF
        End Get
        Set(ByVal value As Date)
            Me._DataAnoAq_LfPAqF = value
        End Set
    End Property

    Public Overridable Property DtBaseFeriasAnt_LfPAqF() As Date
        Get
            Return Me._DtBaseFeriasAnt_LfPAqF
        End Get
        Set(ByVal value As Date)
            Me._DtBaseFeriasAnt_LfPAqF = value
        End Set
    End Property

    Public Overridable Property DataCad_LfPAqF() As Date
        Get
            Return Me._DataCad_LfPAqF
        End Get
        Set(ByVal value As Date)
            Me._DataCad_LfPAqF = value
        End Set
    End Property

    Public Overridable Property UsrCad_LfPAqF() As String
        Get
            Return Me._UsrCad_LfPAqF
        End Get
        Set(ByVal value As String)
            Me._UsrCad_LfPAqF = value
        End Set
    End Property
#End Region

#Region "Member Functions"
    ''' <summary>
    ''' On the first call for this instance, the Static local is Nothing and gets a new column-name
    ''' object. Later calls on the same instance skip creation and return that object.
    ''' </summary>
    Public Function ColumnNames() As _LicFuncPerdaAqFerias.LicFuncPerdaAqFeriasColumnNames
        Static _ColumnNames As _LicFuncPerdaAqFerias.LicFuncPerdaAqFeriasColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _LicFuncPerdaAqFerias.LicFuncPerdaAqFeriasColumnNames
        End If
        Return _ColumnNames
    End Function

#End Region

End Class
