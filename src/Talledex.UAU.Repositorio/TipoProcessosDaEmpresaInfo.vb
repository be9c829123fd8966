' Holds nine values of one record (an Integer number, description and department strings, creating
' and changing users with their DateTimes, a Short and a Byte) in a COM-visible object derived
' from Info, with a lazily built column-name object from the data layer. The two DateTimes and the
' Byte sit in nullable fields, so they throw on read until assigned.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>  _
Public Class TipoProcessosDaEmpresaInfo
    Inherits Info


    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns all nine values through the Overridable properties in declaration order. This sets
    ''' the three nullable-backed members, so none of the getters throw afterwards.
    ''' </summary>
    Public Sub New(ByVal Num_TipProc As Integer,ByVal Descri_TipProc As String,ByVal Depto_TipProc As String,ByVal UsrCad_TipProc As String,ByVal DtCad_TipProc As DateTime,ByVal UsrAlt_TipProc As String,ByVal DtAlt_TipProc As DateTime,ByVal Emp_TipProc As Short,ByVal Anexos_Tipproc As Byte)
        Me.Num_TipProc = Num_TipProc
        Me.Descri_TipProc = Descri_TipProc
        Me.Depto_TipProc = Depto_TipProc
        Me.UsrCad_TipProc = UsrCad_TipProc
        Me.DtCad_TipProc = DtCad_TipProc
        Me.UsrAlt_TipProc = UsrAlt_TipProc
        Me.DtAlt_TipProc = DtAlt_TipProc
        Me.Emp_TipProc = Emp_TipProc
        Me.Anexos_Tipproc = Anexos_Tipproc
    End Sub

    Private _Num_TipProc As Integer
    Public Overridable Property Num_TipProc() As Integer
        Get
            Return _Num_TipProc
        End Get
        Set(ByVal Value As Integer)
            _Num_TipProc = Value
        End Set
    End Property

    Private _Descri_TipProc As String
    Public Overridable Property Descri_TipProc() As String
        Get
            Return _Descri_TipProc
        End Get
        Set(ByVal Value As String)
            _Descri_TipProc = Value
        End Set
    End Property

    Private _Depto_TipProc As String
    Public Overridable Property Depto_TipProc() As String
        Get
            Return _Depto_TipProc
        End Get
        Set(ByVal Value As String)
            _Depto_TipProc = Value
        End Set
    End Property

    Private _UsrCad_TipProc As String
    Public Overridable Property UsrCad_TipProc() As String
        Get
            Return _UsrCad_TipProc
        End Get
        Set(ByVal Value As String)
            _UsrCad_TipProc = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter reads .Value, so on an object made with the parameterless constructor, reading
    ''' DtCad_TipProc before assigning it throws InvalidOperationException rather than returning
    ''' DateTime.MinValue.
    ''' </summary>
    Private _DtCad_TipProc As Nullable(Of DateTime)
    Public Overridable Property DtCad_TipProc() As DateTime
        Get
            Return _DtCad_TipProc.Value
        End Get
        Set(ByVal Value As DateTime)
            _DtCad_TipProc = Value
        End Set
    End Property

    Private _UsrAlt_TipProc As String
    Public Overridable Property UsrAlt_TipProc() As String
        Get
            Return _UsrAlt_TipProc
        End Get
        Set(ByVal Value As String)
            _UsrAlt_TipProc = Value
        End Set
    End Property

    ''' <summary>
    ''' Same as DtCad_TipProc: the nullable field must be set before this getter is called, or it
    ''' throws.
    ''' </summary>
    Private _DtAlt_TipProc As Nullable(Of DateTime)
    Public Overridable Property DtAlt_TipProc() As DateTime
        Get
            Return _DtAlt_TipProc.Value
        End Get
        Set(ByVal Value As DateTime)
            _DtAlt_TipProc = Value
        End Set
    End Property

    ''' <summary>
    ''' A Short holds -32768 to 32767. Values outside that range cannot be stored here.
    ''' </summary>
    Private _Emp_TipProc As Short
    Public Overridable Property Emp_TipProc() As Short
        Get
            Return _Emp_TipProc
        End Get
        Set(ByVal Value As Short)
            _Emp_TipProc = Value
        End Set
    End Property

    ''' <summary>
    ''' The nullable Byte field means this getter throws until a value has been set, either by the
    ''' full constructor or by the setter.
    ''' </summary>
    Private _Anexos_Tipproc As Nullable(Of Byte)
    Public Overridable Property Anexos_Tipproc() As Byte
        Get
            Return _Anexos_Tipproc.Value
        End Get
        Set(ByVal Value As Byte)
            _Anexos_Tipproc = Value
        End Set
    End Property

    Private _ColumnNames As _TipoProcessosDaEmpresa.TipoProcessosDaEmpresaColumnNames

    ''' <summary>
    ''' Lazy: the column-name object is created on the first call and the same instance is returned
    ''' afterwards.
    ''' </summary>
    Public Function ColumnNames() As _TipoProcessosDaEmpresa.TipoProcessosDaEmpresaColumnNames

        If _ColumnNames Is Nothing Then
            _ColumnNames = New _TipoProcessosDaEmpresa.TipoProcessosDaEmpresaColumnNames
        End If

        Return _ColumnNames

    End Function

End Class
