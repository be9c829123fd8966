''' <summary>
''' Hold state (values) for a single AjusteApuracaoICMSInfo within the UAU.
''' <para></para><para></para>
''' <b>Cadastro de Ajuste para Apuração.</b>
''' <para></para>
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AjusteApuracaoICMSInfo
    Inherits Talledex.UAU.DAL.Info
#Region "  Constructors  "
    ''' <summary>
    ''' NumTdpi_aai is left without a value here, unlike the other properties, which read as their
    ''' type defaults.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Because the last assignment goes through the NumTdpi_aai setter, an object built this way
    ''' can always have NumTdpi_aai read without an exception.
    ''' </summary>
    Public Sub New(ByVal Empresa_aai As Short, ByVal MesFa_aai As System.DateTime, ByVal TipoApurFa_aai As Byte, ByVal CodigoTaai_aai As String, ByVal ValorAjuste_aai As Double, ByVal UsrCad_aai As String, ByVal DataCad_aai As System.DateTime, ByVal CodigoTog_aai As String, ByVal NumTdpi_aai As Short)
        'Use Class properties so any custom defaults are used if values are not passed.
        Me.Empresa_aai = Empresa_aai
        Me.MesFa_aai = MesFa_aai
        Me.TipoApurFa_aai = TipoApurFa_aai
        Me.CodigoTaai_aai = CodigoTaai_aai
        Me.ValorAjuste_aai = ValorAjuste_aai
        Me.UsrCad_aai = UsrCad_aai
        Me.DataCad_aai = DataCad_aai
        Me.CodigoTog_aai = CodigoTog_aai
        Me.NumTdpi_aai = NumTdpi_aai
    End Sub

#End Region

#Region "  Public Properties  "
    Public Overridable Property Empresa_aai As Short
    Public Overridable Property MesFa_aai As System.DateTime
    Public Overridable Property TipoApurFa_aai As Byte
    Public Overridable Property CodigoTaai_aai As String
    Public Overridable Property ValorAjuste_aai As Double
    Public Overridable Property UsrCad_aai As String
    Public Overridable Property DataCad_aai As System.DateTime
    Public Overridable Property CodigoTog_aai As String

    ''' <summary>
    ''' The Nullable backing lets this property tell "never assigned" apart from an assigned 0.
    ''' </summary>
    Private _NumTdpi_aai As Nullable(Of Short)
    Public Overridable Property NumTdpi_aai As Short
        Get
            ' Reading before any assignment throws InvalidOperationException from Nullable.Value,
            ' so after New() the caller must set NumTdpi_aai before it is read.
            Return _NumTdpi_aai.Value
        End Get
        Set(ByVal value As Short)
            ' Any Short, 0 included, gives the field a value; nothing in this class returns it to
            ' the unset state.
            _NumTdpi_aai = New Nullable(Of Short)(value)
        End Set
    End Property
#End Region

    Dim _ColumnNames As _AjusteApuracaoICMS.AjusteApuracaoICMSColumnNames
    Public Function ColumnNames() As _AjusteApuracaoICMS.AjusteApuracaoICMSColumnNames
        ' Created once on first use and then returned for every later call on this instance.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _AjusteApuracaoICMS.AjusteApuracaoICMSColumnNames
        End If

        Return _ColumnNames
    End Function

End Class
