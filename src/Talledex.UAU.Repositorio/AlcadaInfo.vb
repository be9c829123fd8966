''' <summary>
''' Hold state (values) for a single AlcadaInfo within the UAU.
''' <para></para><para></para>
''' <b>	Cadastro de conjunto de alçadas.</b>
''' <para></para>
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AlcadaInfo
    Inherits Talledex.UAU.DAL.Info
#Region "  Constructors  "
    ''' <summary>
    ''' After this constructor, Valor_alc, DtCad_alc and TipoValor_alc have no value and their
    ''' getters throw until assigned, while the other properties read as type defaults.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Setting every property here, including the three Nullable-backed ones, means an object built
    ''' this way can have all properties read without an exception.
    ''' </summary>
    Public Sub New(ByVal Empresa_alc As Short, ByVal Login_alc As String, ByVal Tipo_alc As Byte, ByVal Valor_alc As Double, ByVal UsrCad_alc As String, ByVal DtCad_alc As System.DateTime, ByVal TipoValor_alc As Boolean, ByVal Obra_alc As String, ByVal Num_alc As Integer)
        'Use Class properties so any custom defaults are used if values are not passed.
        Me.Empresa_alc = Empresa_alc
        Me.Login_alc = Login_alc
        Me.Tipo_alc = Tipo_alc
        Me.Valor_alc = Valor_alc
        Me.UsrCad_alc = UsrCad_alc
        Me.DtCad_alc = DtCad_alc
        Me.TipoValor_alc = TipoValor_alc
        Me.Obra_alc = Obra_alc
        Me.Num_alc = Num_alc
    End Sub

#End Region

#Region "  Public Properties  "
    Public Overridable Property Empresa_alc As Short
    Public Overridable Property Login_alc As String
    Public Overridable Property Tipo_alc As Byte

    ''' <summary>
    ''' The Nullable backing distinguishes an unassigned Valor_alc from 0; DtCad_alc and
    ''' TipoValor_alc below follow the same pattern.
    ''' </summary>
    Private _Valor_alc As Nullable(Of Double)
    Public Overridable Property Valor_alc As Double
        Get
            ' Throws InvalidOperationException if read before any assignment, since Nullable.Value
            ' requires a value; the same holds for the DtCad_alc and TipoValor_alc getters.
            Return _Valor_alc.Value
        End Get
        Set(ByVal value As Double)
            _Valor_alc = New Nullable(Of Double)(value)
        End Set
    End Property

    Public Overridable Property UsrCad_alc As String

    Private _DtCad_alc As Nullable(Of System.DateTime)
    Public Overridable Property DtCad_alc As System.DateTime
        Get
            Return _DtCad_alc.Value
        End Get
        Set(ByVal value As System.DateTime)
            _DtCad_alc = New Nullable(Of System.DateTime)(value)
        End Set
    End Property

    Private _TipoValor_alc As Nullable(Of Boolean)
    Public Overridable Property TipoValor_alc As Boolean
        Get
            Return _TipoValor_alc.Value
        End Get
        Set(ByVal value As Boolean)
            ' Once set, False is a real stored value, not the unset state, so the getter returns
            ' it without throwing.
            _TipoValor_alc = New Nullable(Of Boolean)(value)
        End Set
    End Property

    Public Overridable Property Obra_alc As String
    Public Overridable Property Num_alc As Integer
#End Region

    Dim _ColumnNames As _Alcada.AlcadaColumnNames
    Public Function ColumnNames() As _Alcada.AlcadaColumnNames
        ' Built on the first call and reused afterwards for this instance.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _Alcada.AlcadaColumnNames
        End If

        Return _ColumnNames
    End Function

End Class
