' Carries one record of thirteen values, five of them dates with two different unset behaviours.
' DtHabitesePrevista_mceqt, DtHabitesePrevistaPrazo_mceqt and DataBaseEvolucaoObra_mceqt are plain
' DateTime fields that read as DateTime.MinValue when never set. DtHabiteseReal_mceqt and
' DtLancamento_mceqt, like TotalPavimentos_mceqt, are Nullable, and their getters throw
' InvalidOperationException until assigned. The full constructor sets all thirteen, so only
' instances from the parameterless constructor can hit that exception. ColumnNames lazily builds
' and keeps one _MapaConfigEmpreendimentoQuadraTorre column-name object per instance.
Imports Talledex.UAU.DAL
Imports System
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class MapaConfigEmpreendimentoQuadraTorreInfo
    Inherits Info
    Protected _Num_mceqt As Int64
    Protected _NumConfigEmpreendimento_mceqt As Int64
    Protected _CodUso_mceqt As Byte
    Protected _Identificador_mceqt As String
    ''' <summary>
    ''' Non-nullable, so an instance where this was never set returns DateTime.MinValue
    ''' (0001-01-01), which callers cannot tell apart from a stored minimum date.
    ''' </summary>
    Protected _DtHabitesePrevista_mceqt As DateTime
    Protected _DtHabitesePrevistaPrazo_mceqt As DateTime
    ''' <summary>
    ''' Nullable, so a date not yet recorded is Nothing. The property cannot report that state and
    ''' throws instead.
    ''' </summary>
    Protected _DtHabiteseReal_mceqt As DateTime?
    Protected _DtLancamento_mceqt As DateTime?
    ''' <summary>
    ''' A Double with no range check: whatever scale the caller uses, for example 45.5 or 0.455, is
    ''' stored as given.
    ''' </summary>
    Protected _PercentEvolucaoObra_mceqt As Double
    Protected _TotalUnidades_mceqt As Int32
    ''' <summary>
    ''' TotalPavimentos_mceqt is nullable while TotalUnidades_mceqt is not. On a fresh instance,
    ''' TotalUnidades_mceqt reads 0 but TotalPavimentos_mceqt throws.
    ''' </summary>
    Protected _TotalPavimentos_mceqt As Int32?
    Protected _DataBaseEvolucaoObra_mceqt As DateTime
    Protected _DetalharEvolucaoObra_mceqt As String
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' DtHabiteseReal_mceqt and DtLancamento_mceqt arrive as plain DateTime, so this constructor
    ''' cannot leave them unset. Nothing passed for either is stored as DateTime.MinValue and read
    ''' back without error.
    ''' </summary>
    Public Sub New(ByVal Num_mceqt As Int64, ByVal NumConfigEmpreendimento_mceqt As Int64, ByVal CodUso_mceqt As Byte, ByVal Identificador_mceqt As String, ByVal DtHabitesePrevista_mceqt As DateTime, ByVal DtHabitesePrevistaPrazo_mceqt As DateTime, ByVal DtHabiteseReal_mceqt As DateTime, ByVal DtLancamento_mceqt As DateTime, ByVal PercentEvolucaoObra_mceqt As Double, ByVal TotalUnidades_mceqt As Int32, ByVal TotalPavimentos_mceqt As Int32, ByVal DataBaseEvolucaoObra_mceqt As DateTime, ByVal DetalharEvolucaoObra_mceqt As String)
        MyBase.New()
        ' Assignment goes through the Overridable properties, so a derived class's setter override
        ' runs before the derived constructor body.
        Me.Num_mceqt = Num_mceqt
        Me.NumConfigEmpreendimento_mceqt = NumConfigEmpreendimento_mceqt
        Me.CodUso_mceqt = CodUso_mceqt
        Me.Identificador_mceqt = Identificador_mceqt
        Me.DtHabitesePrevista_mceqt = DtHabitesePrevista_mceqt
        Me.DtHabitesePrevistaPrazo_mceqt = DtHabitesePrevistaPrazo_mceqt
        Me.DtHabiteseReal_mceqt = DtHabiteseReal_mceqt
        Me.DtLancamento_mceqt = DtLancamento_mceqt
        Me.PercentEvolucaoObra_mceqt = PercentEvolucaoObra_mceqt
        Me.TotalUnidades_mceqt = TotalUnidades_mceqt
        Me.TotalPavimentos_mceqt = TotalPavimentos_mceqt
        Me.DataBaseEvolucaoObra_mceqt = DataBaseEvolucaoObra_mceqt
        Me.DetalharEvolucaoObra_mceqt = DetalharEvolucaoObra_mceqt
    End Sub
    Public Overridable Property Num_mceqt() As Int64
        Get
            Return _Num_mceqt
        End Get
        Set(ByVal Value As Int64)
            _Num_mceqt = Value
        End Set
    End Property
    Public Overridable Property NumConfigEmpreendimento_mceqt() As Int64
        Get
            Return _NumConfigEmpreendimento_mceqt
        End Get
        Set(ByVal Value As Int64)
            _NumConfigEmpreendimento_mceqt = Value
        End Set
    End Property
    Public Overridable Property CodUso_mceqt() As Byte
        Get
            Return _CodUso_mceqt
        End Get
        Set(ByVal Value As Byte)
            _CodUso_mceqt = Value
        End Set
    End Property
    Public Overridable Property Identificador_mceqt() As String
        Get
            Return _Identificador_mceqt
        End Get
        Set(ByVal Value As String)
            _Identificador_mceqt = Value
        End Set
    End Property
    Public Overridable Property DtHabitesePrevista_mceqt() As DateTime
        Get
            Return _DtHabitesePrevista_mceqt
        End Get
        Set(ByVal Value As DateTime)
            _DtHabitesePrevista_mceqt = Value
        End Set
    End Property
    Public Overridable Property DtHabitesePrevistaPrazo_mceqt() As DateTime
        Get
            Return _DtHabitesePrevistaPrazo_mceqt
        End Get
        Set(ByVal Value As DateTime)
            _DtHabitesePrevistaPrazo_mceqt = Value
        End Set
    End Property
    Public Overridable Property DtHabiteseReal_mceqt() As DateTime
        Get
            ' Throws InvalidOperationException while the field is Nothing; the DtLancamento_mceqt
            ' and TotalPavimentos_mceqt getters behave the same way.
            Return _DtHabiteseReal_mceqt.Value
        End Get
        Set(ByVal Value As DateTime)
            _DtHabiteseReal_mceqt = Value
        End Set
    End Property
    Public Overridable Property DtLancamento_mceqt() As DateTime
        Get
            Return _DtLancamento_mceqt.Value
        End Get
        Set(ByVal Value As DateTime)
            _DtLancamento_mceqt = Value
        End Set
    End Property
    Public Overridable Property PercentEvolucaoObra_mceqt() As Double
        Get
            Return _PercentEvolucaoObra_mceqt
        End Get
        Set(ByVal Value As Double)
            _PercentEvolucaoObra_mceqt = Value
        End Set
    End Property
    Public Overridable Property TotalUnidades_mceqt() As Int32
        Get
            Return _TotalUnidades_mceqt
        End Get
        Set(ByVal Value As Int32)
            _TotalUnidades_mceqt = Value
        End Set
    End Property
    Public Overridable Property TotalPavimentos_mceqt() As Int32
        Get
            Return _TotalPavimentos_mceqt.Value
        End Get
        Set(ByVal Value As Int32)
            _TotalPavimentos_mceqt = Value
        End Set
    End Property
    Public Overridable Property DataBaseEvolucaoObra_mceqt() As DateTime
        Get
            Return _DataBaseEvolucaoObra_mceqt
        End Get
        Set(ByVal Value As DateTime)
            _DataBaseEvolucaoObra_mceqt = Value
        End Set
    End Property
    Public Overridable Property DetalharEvolucaoObra_mceqt() As String
        Get
            Return _DetalharEvolucaoObra_mceqt
        End Get
        Set(ByVal Value As String)
            _DetalharEvolucaoObra_mceqt = Value
        End Set
    End Property
    Private _columnNames As _MapaConfigEmpreendimentoQuadraTorre.MapaConfigEmpreendimentoQuadraTorreColumnNames
    Public Shadows Function ColumnNames() As _MapaConfigEmpreendimentoQuadraTorre.MapaConfigEmpreendimentoQuadraTorreColumnNames
        ' Created on the first call and cached, so later calls on this instance return the same
        ' object.
        If _columnNames Is Nothing Then _columnNames = New _MapaConfigEmpreendimentoQuadraTorre.MapaConfigEmpreendimentoQuadraTorreColumnNames
        Return _columnNames
    End Function
End Class
