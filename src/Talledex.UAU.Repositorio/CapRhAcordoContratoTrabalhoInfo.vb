' Carries one record of twenty-two values as a COM-visible object. Eight of them, the Anexo, the
' two percentages, three optional dates and the two LF numbers, are stored in nullable fields but
' exposed as plain value types. Those eight getters unwrap their fields, so an object built with
' New() must have each one assigned before it is read. The full constructor assigns everything
' through the Overridable setters. ColumnNames lazily supplies the matching column-names object.
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL


''' <summary>
''' AutoDual has the runtime generate a dual COM interface from the public members, so COM clients
''' can reach every property.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CapRhAcordoContratoTrabalhoInfo
    Inherits Info


    ''' <summary>
    ''' This is the first of the eight nullable fields; each stays Nothing until its property is
    ''' assigned.
    ''' </summary>
    Private _Anexo_CapRhACT As Byte?
    Private _Num_CapRhACT As Int32
    Private _Status_CapRhACT As Byte
    Private _Empresa_CapRhACT As Int16
    Private _Obra_CapRhACT As String
    Private _NumCapRh_CapRhACT As Int32
    Private _TipoAdesao_CapRhACT As Boolean
    Private _Modalidade_CapRhACT As Boolean
    Private _DataComunicado_CapRhACT As DateTime
    Private _DataInicioAcordo_CapRhACT As DateTime
    Private _DataFinalAcordo_CapRhACT As DateTime
    ''' <summary>
    ''' Both percentages are kept as Double? but read and written as Double; no range check is made,
    ''' so values below 0 or above 100 are stored as given.
    ''' </summary>
    Private _PorcAjudaCompensatoria_CapRhACT As Double?
    Private _PorcReducaoCargaHoraria_CapRhACT As Double?
    ''' <summary>
    ''' The three optional dates stay Nothing until assigned. Assigning Nothing through a DateTime
    ''' property stores DateTime.MinValue, a real value, rather than emptying the field.
    ''' </summary>
    Private _DataInterrupcao_CapRhACT As DateTime?
    Private _DataCancelamento_CapRhACT As DateTime?
    Private _DataGeracaoBEM_CapRhACT As DateTime?
    Private _NomeArquivo_CapRhACT As String
    Private _AjudaCompensatoria_CapRhACT As Boolean
    Private _DataCad_CapRhACT As DateTime
    Private _UsrCad_CapRhACT As String
    ''' <summary>
    ''' NumMotLF is Int32 and NumLF is Int16, so NumLF only holds -32768 to 32767.
    ''' </summary>
    Private _NumMotLF_CapRhACT As Int32?
    Private _NumLF_CapRhACT As Int16?

    ''' <summary>
    ''' Every argument is non-nullable, including those for the eight nullable fields, so after this
    ''' constructor no .Value getter throws. Assignments go through the Overridable setters, so any
    ''' derived override runs during construction, before the derived constructor body.
    ''' </summary>
    Public Sub New(Anexo_CapRhACT As Byte, Num_CapRhACT As Int32, Status_CapRhACT As Byte, Empresa_CapRhACT As Int16, Obra_CapRhACT As String, NumCapRh_CapRhACT As Int32, TipoAdesao_CapRhACT As Boolean, Modalidade_CapRhACT As Boolean, DataComunicado_CapRhACT As DateTime, DataInicioAcordo_CapRhACT As DateTime, DataFinalAcordo_CapRhACT As DateTime, PorcAjudaCompensatoria_CapRhACT As Double, PorcReducaoCargaHoraria_CapRhACT As Double, DataInterrupcao_CapRhACT As DateTime, DataCancelamento_CapRhACT As DateTime, DataGeracaoBEM_CapRhACT As DateTime, NomeArquivo_CapRhACT As String, AjudaCompensatoria_CapRhACT As Boolean, DataCad_CapRhACT As DateTime, UsrCad_CapRhACT As String, NumMotLF_CapRhACT As Int32, NumLF_CapRhACT As Int16)
        Me.Anexo_CapRhACT = Anexo_CapRhACT
        Me.Num_CapRhACT = Num_CapRhACT
        Me.Status_CapRhACT = Status_CapRhACT
        Me.Empresa_CapRhACT = Empresa_CapRhACT
        Me.Obra_CapRhACT = Obra_CapRhACT
        Me.NumCapRh_CapRhACT = NumCapRh_CapRhACT
        Me.TipoAdesao_CapRhACT = TipoAdesao_CapRhACT
        Me.Modalidade_CapRhACT = Modalidade_CapRhACT
        Me.DataComunicado_CapRhACT = DataComunicado_CapRhACT
        Me.DataInicioAcordo_CapRhACT = DataInicioAcordo_CapRhACT
        Me.DataFinalAcordo_CapRhACT = DataFinalAcordo_CapRhACT
        Me.PorcAjudaCompensatoria_CapRhACT = PorcAjudaCompensatoria_CapRhACT
        Me.PorcReducaoCargaHoraria_CapRhACT = PorcReducaoCargaHoraria_CapRhACT
        Me.DataInterrupcao_CapRhACT = DataInterrupcao_CapRhACT
        Me.DataCancelamento_CapRhACT = DataCancelamento_CapRhACT
        Me.DataGeracaoBEM_CapRhACT = DataGeracaoBEM_CapRhACT
        Me.NomeArquivo_CapRhACT = NomeArquivo_CapRhACT
        Me.AjudaCompensatoria_CapRhACT = AjudaCompensatoria_CapRhACT
        Me.DataCad_CapRhACT = DataCad_CapRhACT
        Me.UsrCad_CapRhACT = UsrCad_CapRhACT
        Me.NumMotLF_CapRhACT = NumMotLF_CapRhACT
        Me.NumLF_CapRhACT = NumLF_CapRhACT
    End Sub
    ''' <summary>
    ''' On this path the eight nullable fields stay empty, and their getters throw
    ''' InvalidOperationException until each one is set.
    ''' </summary>
    Public Sub New()
    End Sub


    Public Overridable Property Anexo_CapRhACT() As Byte
        Get
            ' Unwraps _Anexo_CapRhACT, so a prior assignment is required before reading it.
            Return _Anexo_CapRhACT.Value
        End Get
        Set(ByVal value As Byte)
            _Anexo_CapRhACT = value
        End Set
    End Property
    Public Overridable Property Num_CapRhACT() As Int32
        Get
            Return _Num_CapRhACT
        End Get
        Set(ByVal value As Int32)
            _Num_CapRhACT = value
        End Set
    End Property
    Public Overridable Property Status_CapRhACT() As Byte
        Get
            Return _Status_CapRhACT
        End Get
        Set(ByVal value As Byte)
            _Status_CapRhACT = value
        End Set
    End Property
    ''' <summary>
    ''' Empresa is Int16, narrower than the Int32 record numbers, so values must fit -32768 to
    ''' 32767.
    ''' </summary>
    Public Overridable Property Empresa_CapRhACT() As Int16
        Get
            Return _Empresa_CapRhACT
        End Get
        Set(ByVal value As Int16)
            _Empresa_CapRhACT = value
        End Set
    End Property
    Public Overridable Property Obra_CapRhACT() As String
        Get
            Return _Obra_CapRhACT
        End Get
        Set(ByVal value As String)
            _Obra_CapRhACT = value
        End Set
    End Property
    Public Overridable Property NumCapRh_CapRhACT() As Int32
        Get
            Return _NumCapRh_CapRhACT
        End Get
        Set(ByVal value As Int32)
            _NumCapRh_CapRhACT = value
        End Set
    End Property
    Public Overridable Property TipoAdesao_CapRhACT() As Boolean
        Get
            Return _TipoAdesao_CapRhACT
        End Get
        Set(ByVal value As Boolean)
            _TipoAdesao_CapRhACT = value
        End Set
    End Property
    Public Overridable Property Modalidade_CapRhACT() As Boolean
        Get
            Return _Modalidade_CapRhACT
        End Get
        Set(ByVal value As Boolean)
            _Modalidade_CapRhACT = value
        End Set
    End Property
    Public Overridable Property DataComunicado_CapRhACT() As DateTime
        Get
            Return _DataComunicado_CapRhACT
        End Get
        Set(ByVal value As DateTime)
            _DataComunicado_CapRhACT = value
        End Set
    End Property
    Public Overridable Property DataInicioAcordo_CapRhACT() As DateTime
        Get
            Return _DataInicioAcordo_CapRhACT
        End Get
        Set(ByVal value As DateTime)
            _DataInicioAcordo_CapRhACT = value
        End Set
    End Property
    Public Overridable Property DataFinalAcordo_CapRhACT() As DateTime
        Get
            Return _DataFinalAcordo_CapRhACT
        End Get
        Set(ByVal value As DateTime)
            _DataFinalAcordo_CapRhACT = value
        End Set
    End Property
    Public Overridable Property PorcAjudaCompensatoria_CapRhACT() As Double
        Get
            ' Returns the stored percentage unchanged: after setting 25.0 the getter returns 25.0,
            ' and before any set it throws.
            Return _PorcAjudaCompensatoria_CapRhACT.Value
        End Get
        Set(ByVal value As Double)
            _PorcAjudaCompensatoria_CapRhACT = value
        End Set
    End Property
    Public Overridable Property PorcReducaoCargaHoraria_CapRhACT() As Double
        Get
            Return _PorcReducaoCargaHoraria_CapRhACT.Value
        End Get
        Set(ByVal value As Double)
            _PorcReducaoCargaHoraria_CapRhACT = value
        End Set
    End Property
    Public Overridable Property DataInterrupcao_CapRhACT() As DateTime
        Get
            ' Each optional date follows the same rule: after being set to a date it returns that
            ' date, and if never set it throws InvalidOperationException.
            Return _DataInterrupcao_CapRhACT.Value
        End Get
        Set(ByVal value As DateTime)
            _DataInterrupcao_CapRhACT = value
        End Set
    End Property
    Public Overridable Property DataCancelamento_CapRhACT() As DateTime
        Get
            Return _DataCancelamento_CapRhACT.Value
        End Get
        Set(ByVal value As DateTime)
            _DataCancelamento_CapRhACT = value
        End Set
    End Property
    Public Overridable Property DataGeracaoBEM_CapRhACT() As DateTime
        Get
            Return _DataGeracaoBEM_CapRhACT.Value
        End Get
        Set(ByVal value As DateTime)
            _DataGeracaoBEM_CapRhACT = value
        End Set
    End Property
    Public Overridable Property NomeArquivo_CapRhACT() As String
        Get
            Return _NomeArquivo_CapRhACT
        End Get
        Set(ByVal value As String)
            _NomeArquivo_CapRhACT = value
        End Set
    End Property
    Public Overridable Property AjudaCompensatoria_CapRhACT() As Boolean
        Get
            Return _AjudaCompensatoria_CapRhACT
        End Get
        Set(ByVal value As Boolean)
            _AjudaCompensatoria_CapRhACT = value
        End Set
    End Property
    Public Overridable Property DataCad_CapRhACT() As DateTime
        Get
            Return _DataCad_CapRhACT
        End Get
        Set(ByVal value As DateTime)
            _DataCad_CapRhACT = value
        End Set
    End Property
    Public Overridable Property UsrCad_CapRhACT() As String
        Get
            Return _UsrCad_CapRhACT
        End Get
        Set(ByVal value As String)
            _UsrCad_CapRhACT = value
        End Set
    End Property
    Public Overridable Property NumMotLF_CapRhACT() As Int32
        Get
            ' Unwraps the Int32? field, so callers that may hold an object built with New() must
            ' set it before reading.
            Return _NumMotLF_CapRhACT.Value
        End Get
        Set(ByVal value As Int32)
            _NumMotLF_CapRhACT = value
        End Set
    End Property
    Public Overridable Property NumLF_CapRhACT() As Int16
        Get
            Return _NumLF_CapRhACT.Value
        End Get
        Set(ByVal value As Int16)
            _NumLF_CapRhACT = value
        End Set
    End Property

    Dim _columnNames As _CapRhAcordoContratoTrabalho.CapRhAcordoContratoTrabalhoColumnNames
    ''' <summary>
    ''' Returns one column-names object per instance.
    ''' </summary>
    Public Function ColumnNames() As _CapRhAcordoContratoTrabalho.CapRhAcordoContratoTrabalhoColumnNames
        ' The object is built only when the field is still Nothing, so later calls reuse the first
        ' instance.
        If (_columnNames Is Nothing) Then
            _columnNames = New _CapRhAcordoContratoTrabalho.CapRhAcordoContratoTrabalhoColumnNames()
        End If
        Return _columnNames
    End Function

End Class
