' Keeps nine typed values as overridable properties on an Info-derived class that is exposed to
' COM. The values are set through the nine-argument constructor, or one by one after the empty
' constructor. NumCapRH_SalF and DataAlt_SalF are backed by Nullable fields and can only be read
' once assigned. The other properties always return their stored value or their type default.
' ColumnNames creates one _SalarioFunc.SalarioFuncColumnNames per instance on first use and caches
' it.
Imports Talledex.UAU.DAL

Imports System.Runtime.InteropServices


<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class SalarioFuncInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' With this constructor, NumCapRH_SalF and DataAlt_SalF stay empty, while DataCad_SalF reads
    ''' as DateTime.MinValue.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns through the properties, so both Nullable fields receive a value here. Passing
    ''' DateTime.MinValue for DataAlt_SalF stores that date; it does not leave the field empty.
    ''' </summary>
    Public Sub New(ByVal CodPes_SalF As System.Int32, ByVal Num_SalF As System.Int32, ByVal NumCapRH_SalF As System.Int32, ByVal Renda_SalF As System.Double, ByVal Moeda_SalF As System.String, ByVal UsrCad_SalF As System.String, ByVal DataCad_SalF As System.DateTime, ByVal UsrAlt_SalF As System.String, ByVal DataAlt_SalF As System.DateTime)
        MyBase.New()
        Me.CodPes_SalF = CodPes_SalF
        Me.Num_SalF = Num_SalF
        Me.NumCapRH_SalF = NumCapRH_SalF
        Me.Renda_SalF = Renda_SalF
        Me.Moeda_SalF = Moeda_SalF
        Me.UsrCad_SalF = UsrCad_SalF
        Me.DataCad_SalF = DataCad_SalF
        Me.UsrAlt_SalF = UsrAlt_SalF
        Me.DataAlt_SalF = DataAlt_SalF
    End Sub

    Private _CodPes_SalF As System.Int32
    Private _Num_SalF As System.Int32
    Private _NumCapRH_SalF As System.Nullable(Of System.Int32)
    Private _Renda_SalF As System.Double
    Private _Moeda_SalF As System.String
    Private _UsrCad_SalF As System.String
    Private _DataCad_SalF As System.DateTime
    Private _UsrAlt_SalF As System.String
    ''' <summary>
    ''' DataAlt_SalF is Nullable while DataCad_SalF is not, so only DataAlt_SalF can be in an
    ''' unassigned state.
    ''' </summary>
    Private _DataAlt_SalF As System.Nullable(Of System.DateTime)

    Public Overridable Property CodPes_SalF() As System.Int32
        Get
            Return _CodPes_SalF
        End Get
        Set(ByVal Value As System.Int32)
            _CodPes_SalF = Value
        End Set
    End Property
    Public Overridable Property Num_SalF() As System.Int32
        Get
            Return _Num_SalF
        End Get
        Set(ByVal Value As System.Int32)
            _Num_SalF = Value
        End Set
    End Property
    ''' <summary>
    ''' The getter unwraps the field with .Value, so it throws InvalidOperationException while the
    ''' field is empty. DataAlt_SalF behaves the same way.
    ''' </summary>
    Public Overridable Property NumCapRH_SalF() As System.Int32
        Get
            Return _NumCapRH_SalF.Value
        End Get
        Set(ByVal Value As System.Int32)
            _NumCapRH_SalF = Value
        End Set
    End Property
    Public Overridable Property Renda_SalF() As System.Double
        Get
            Return _Renda_SalF
        End Get
        Set(ByVal Value As System.Double)
            _Renda_SalF = Value
        End Set
    End Property
    Public Overridable Property Moeda_SalF() As System.String
        Get
            Return _Moeda_SalF
        End Get
        Set(ByVal Value As System.String)
            _Moeda_SalF = Value
        End Set
    End Property
    Public Overridable Property UsrCad_SalF() As System.String
        Get
            Return _UsrCad_SalF
        End Get
        Set(ByVal Value As System.String)
            _UsrCad_SalF = Value
        End Set
    End Property
    Public Overridable Property DataCad_SalF() As System.DateTime
        Get
            Return _DataCad_SalF
        End Get
        Set(ByVal Value As System.DateTime)
            _DataCad_SalF = Value
        End Set
    End Property
    Public Overridable Property UsrAlt_SalF() As System.String
        Get
            Return _UsrAlt_SalF
        End Get
        Set(ByVal Value As System.String)
            _UsrAlt_SalF = Value
        End Set
    End Property
    Public Overridable Property DataAlt_SalF() As System.DateTime
        Get
            Return _DataAlt_SalF.Value
        End Get
        Set(ByVal Value As System.DateTime)
            _DataAlt_SalF = Value
        End Set
    End Property

    Dim coa As _SalarioFunc.SalarioFuncColumnNames

    ''' <summary>
    ''' Creates the column-names object on the first call and returns it on every later call for the
    ''' same instance.
    ''' </summary>
    Public Function ColumnNames() As _SalarioFunc.SalarioFuncColumnNames
        If coa Is Nothing Then coa = New _SalarioFunc.SalarioFuncColumnNames()
        Return coa
    End Function

End Class
