' Holds one record as a property bag: values arrive either all at once through the full
' constructor or one at a time through the Overridable properties, and are read back through those
' same properties. Ten backing fields are Nullable, while their properties take and return the
' plain type. Those fields are therefore empty only between the parameterless constructor and
' their first assignment, and reading one in that window fails. ColumnNames builds one column-name
' object per instance on its first call and returns it afterwards. Nothing here validates a value
' or checks one field against another.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual has COM generate a dual interface from the class's public members, so early-bound COM
''' clients depend on the current member list and its order; adding, removing or reordering public
''' members changes what they bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VendRecLogParcInfo
    Inherits Info

#Region " Variables "

    Private _Empresa_vrl As System.Int16
    Private _NumVen_Vrl As System.Int32
    Private _Obra_Vrl As System.String
    Private _NumParam_Vrl As System.Int16
    Private _Tipo_Vrl As System.String
    ''' <summary>
    ''' This Nullable backing field is read through an Int32 property, and the getter's implicit
    ''' conversion needs a value. After New(), reading NumParc_Vrl throws InvalidOperationException
    ''' until it has been set. Every Nullable field in this block behaves the same way through its
    ''' property.
    ''' </summary>
    Private _NumParc_Vrl As System.Nullable(Of System.Int32)
    Private _Valor_Vrl As System.Nullable(Of System.Double)
    Private _Juros_Vrl As System.Nullable(Of System.Double)
    Private _Como_Vrl As System.String
    Private _IdxReaj_Vrl As System.String
    Private _Amort_Vrl As System.Nullable(Of System.Byte)
    Private _BeginEnd_Vrl As System.Nullable(Of System.Byte)
    Private _DtParc_Vrl As System.Nullable(Of System.DateTime)
    Private _DtJuros_Vrl As System.Nullable(Of System.DateTime)
    Private _DtReaj_Vrl As System.Nullable(Of System.DateTime)
    ''' <summary>
    ''' Plain Byte, unlike the Nullable date fields around it, so after New() its property reads 0
    ''' instead of failing.
    ''' </summary>
    Private _DtJurosComJuros_Vrl As System.Byte
    Private _DataSegJuros_vrl As System.Nullable(Of System.DateTime)
    Private _PorcSegJuros_vrl As System.Nullable(Of System.Double)
    ''' <summary>
    ''' The two Int16 fields and CobrarJurosProRata_vrl default to 0, and the Boolean below defaults
    ''' to False, so all four read without error before any assignment.
    ''' </summary>
    Private _CarenciaAtraso_vrl As System.Int16
    Private _CarenciaAtrasoCorrecao_vrl As System.Int16
    Private _CobrarJurosProRata_vrl As System.Int16
    Private _CobrarJurosProRataPrimeiroMes_vrl As System.Boolean

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Leaves strings as Nothing, plain value fields at their defaults and the Nullable fields
    ''' empty; set every Nullable-backed property before reading it.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Every parameter has a non-nullable type, so this constructor gives every Nullable field a
    ''' value and an empty value cannot be passed; for example, 0 given for Valor_Vrl is stored as
    ''' 0, not as empty.
    ''' </summary>
    Public Sub New(
                    ByVal Empresa_vrl As System.Int16, _
                    ByVal NumVen_Vrl As System.Int32, _
                    ByVal Obra_Vrl As System.String, _
                    ByVal NumParam_Vrl As System.Int16, _
                    ByVal Tipo_Vrl As System.String, _
                    ByVal NumParc_Vrl As System.Int32, _
                    ByVal Valor_Vrl As System.Double, _
                    ByVal Juros_Vrl As System.Double, _
                    ByVal Como_Vrl As System.String, _
                    ByVal IdxReaj_Vrl As System.String, _
                    ByVal Amort_Vrl As System.Byte, _
                    ByVal BeginEnd_Vrl As System.Byte, _
                    ByVal DtParc_Vrl As System.DateTime, _
                    ByVal DtJuros_Vrl As System.DateTime, _
                    ByVal DtReaj_Vrl As System.DateTime, _
                    ByVal DtJurosComJuros_Vrl As System.Byte, _
                    ByVal DataSegJuros_vrl As System.DateTime, _
                    ByVal PorcSegJuros_vrl As System.Double, _
                    ByVal CarenciaAtraso_vrl As System.Int16, _
                    ByVal CarenciaAtrasoCorrecao_vrl As System.Int16, _
                    ByVal CobrarJurosProRata_vrl As System.Int16, _
                    ByVal CobrarJurosProRataPrimeiroMes_vrl As System.Boolean _
                    )

        ' Assigns through the Overridable properties rather than the fields, so an override in a
        ' derived class runs here, before that class's own constructor body; an override that
        ' reads derived-class state sees it still uninitialized.
        Me.Empresa_vrl = Empresa_vrl
        Me.NumVen_Vrl = NumVen_Vrl
        Me.Obra_Vrl = Obra_Vrl
        Me.NumParam_Vrl = NumParam_Vrl
        Me.Tipo_Vrl = Tipo_Vrl
        Me.NumParc_Vrl = NumParc_Vrl
        Me.Valor_Vrl = Valor_Vrl
        Me.Juros_Vrl = Juros_Vrl
        Me.Como_Vrl = Como_Vrl
        Me.IdxReaj_Vrl = IdxReaj_Vrl
        Me.Amort_Vrl = Amort_Vrl
        Me.BeginEnd_Vrl = BeginEnd_Vrl
        Me.DtParc_Vrl = DtParc_Vrl
        Me.DtJuros_Vrl = DtJuros_Vrl
        Me.DtReaj_Vrl = DtReaj_Vrl
        Me.DtJurosComJuros_Vrl = DtJurosComJuros_Vrl
        Me.DataSegJuros_vrl = DataSegJuros_vrl
        Me.PorcSegJuros_vrl = PorcSegJuros_vrl
        Me.CarenciaAtraso_vrl = CarenciaAtraso_vrl
        Me.CarenciaAtrasoCorrecao_vrl = CarenciaAtrasoCorrecao_vrl
        Me.CobrarJurosProRata_vrl = CobrarJurosProRata_vrl
        Me.CobrarJurosProRataPrimeiroMes_vrl = CobrarJurosProRataPrimeiroMes_vrl
    End Sub

#End Region

#Region " Public Properties "

    Public Overridable Property Empresa_vrl() As System.Int16
        Get
            Return _Empresa_vrl
        End Get
        Set(ByVal Value As System.Int16)
            _Empresa_vrl = Value
        End Set
    End Property

    Public Overridable Property NumVen_Vrl() As System.Int32
        Get
            Return _NumVen_Vrl
        End Get
        Set(ByVal Value As System.Int32)
            _NumVen_Vrl = Value
        End Set
    End Property

    Public Overridable Property Obra_Vrl() As System.String
        Get
            Return _Obra_Vrl
        End Get
        Set(ByVal Value As System.String)
            _Obra_Vrl = Value
        End Set
    End Property

    Public Overridable Property NumParam_Vrl() As System.Int16
        Get
            Return _NumParam_Vrl
        End Get
        Set(ByVal Value As System.Int16)
            _NumParam_Vrl = Value
        End Set
    End Property

    Public Overridable Property Tipo_Vrl() As System.String
        Get
            Return _Tipo_Vrl
        End Get
        Set(ByVal Value As System.String)
            _Tipo_Vrl = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter narrows Nullable(Of Int32) to Int32 and the setter widens back, so once set the
    ''' field can never be returned to empty through this property; the same holds for each property
    ''' over a Nullable field.
    ''' </summary>
    Public Overridable Property NumParc_Vrl() As System.Int32
        Get
            Return _NumParc_Vrl
        End Get
        Set(ByVal Value As System.Int32)
            _NumParc_Vrl = Value
        End Set
    End Property

    Public Overridable Property Valor_Vrl() As System.Double
        Get
            Return _Valor_Vrl
        End Get
        Set(ByVal Value As System.Double)
            _Valor_Vrl = Value
        End Set
    End Property

    Public Overridable Property Juros_Vrl() As System.Double
        Get
            Return _Juros_Vrl
        End Get
        Set(ByVal Value As System.Double)
            _Juros_Vrl = Value
        End Set
    End Property

    Public Overridable Property Como_Vrl() As System.String
        Get
            Return _Como_Vrl
        End Get
        Set(ByVal Value As System.String)
            _Como_Vrl = Value
        End Set
    End Property

    Public Overridable Property IdxReaj_Vrl() As System.String
        Get
            Return _IdxReaj_Vrl
        End Get
        Set(ByVal Value As System.String)
            _IdxReaj_Vrl = Value
        End Set
    End Property

    Public Overridable Property Amort_Vrl() As System.Byte
        Get
            Return _Amort_Vrl
        End Get
        Set(ByVal Value As System.Byte)
            _Amort_Vrl = Value
        End Set
    End Property

    Public Overridable Property BeginEnd_Vrl() As System.Byte
        Get
            Return _BeginEnd_Vrl
        End Get
        Set(ByVal Value As System.Byte)
            _BeginEnd_Vrl = Value
        End Set
    End Property

    ''' <summary>
    ''' A default DateTime (DateTime.MinValue) passed here is stored as a real value, not as empty,
    ''' so it cannot stand in for a missing date.
    ''' </summary>
    Public Overridable Property DtParc_Vrl() As System.DateTime
        Get
            Return _DtParc_Vrl
        End Get
        Set(ByVal Value As System.DateTime)
            _DtParc_Vrl = Value
        End Set
    End Property

    Public Overridable Property DtJuros_Vrl() As System.DateTime
        Get
            Return _DtJuros_Vrl
        End Get
        Set(ByVal Value As System.DateTime)
            _DtJuros_Vrl = Value
        End Set
    End Property

    Public Overridable Property DtReaj_Vrl() As System.DateTime
        Get
            Return _DtReaj_Vrl
        End Get
        Set(ByVal Value As System.DateTime)
            _DtReaj_Vrl = Value
        End Set
    End Property

    ''' <summary>
    ''' Byte holds 0 to 255; a wider integer outside that range, for example 300, throws
    ''' OverflowException at the conversion instead of being truncated.
    ''' </summary>
    Public Overridable Property DtJurosComJuros_Vrl() As System.Byte
        Get
            Return _DtJurosComJuros_Vrl
        End Get
        Set(ByVal Value As System.Byte)
            _DtJurosComJuros_Vrl = Value
        End Set
    End Property

    Public Overridable Property DataSegJuros_vrl() As System.DateTime
        Get
            Return _DataSegJuros_vrl
        End Get
        Set(ByVal Value As System.DateTime)
            _DataSegJuros_vrl = Value
        End Set
    End Property

    Public Overridable Property PorcSegJuros_vrl() As System.Double
        Get
            Return _PorcSegJuros_vrl
        End Get
        Set(ByVal Value As System.Double)
            _PorcSegJuros_vrl = Value
        End Set
    End Property

    Public Overridable Property CarenciaAtraso_vrl() As System.Int16
        Get
            Return _CarenciaAtraso_vrl
        End Get
        Set(ByVal Value As System.Int16)
            _CarenciaAtraso_vrl = Value
        End Set
    End Property

    Public Overridable Property CarenciaAtrasoCorrecao_vrl() As System.Int16
        Get
            Return _CarenciaAtrasoCorrecao_vrl
        End Get
        Set(ByVal Value As System.Int16)
            _CarenciaAtrasoCorrecao_vrl = Value
        End Set
    End Property

    ''' <summary>
    ''' Typed Int16 rather than Boolean like the property after it, so any value from -32768 to
    ''' 32767 is accepted; nothing here limits it to 0 and 1.
    ''' </summary>
    Public Overridable Property CobrarJurosProRata_vrl() As System.Int16
        Get
            Return _CobrarJurosProRata_vrl
        End Get
        Set(ByVal Value As System.Int16)
            _CobrarJurosProRata_vrl = Value
        End Set
    End Property

    Public Overridable Property CobrarJurosProRataPrimeiroMes_vrl() As System.Boolean
        Get
            Return _CobrarJurosProRataPrimeiroMes_vrl
        End Get
        Set(ByVal Value As System.Boolean)
            _CobrarJurosProRataPrimeiroMes_vrl = Value
        End Set
    End Property

#End Region

#Region " Column Names "

    ''' <summary>
    ''' Per-instance cache for ColumnNames; it stays Nothing until the first call and is never
    ''' reset.
    ''' </summary>
    Private _ColumnNames As _VendRecLogParc.VendRecLogParcColumnNames

    ''' <summary>
    ''' Creates the column-name object on the first call and returns that same object on every later
    ''' call on this instance; separate instances each build their own.
    ''' </summary>
    Public Function ColumnNames() As _VendRecLogParc.VendRecLogParcColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _VendRecLogParc.VendRecLogParcColumnNames
        End If
        Return _ColumnNames
    End Function

#End Region

End Class
