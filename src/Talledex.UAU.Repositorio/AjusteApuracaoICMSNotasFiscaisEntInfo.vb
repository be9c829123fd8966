''' <summary>
''' Hold state (values) for a single AjusteApuracaoICMSNotasFiscaisEntInfo within the UAU.
''' <para></para><para></para>
''' <b>Cadastro de ajustes para notas fiscais de entrada.</b>
''' <para></para>
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AjusteApuracaoICMSNotasFiscaisEntInfo
    Inherits Talledex.UAU.DAL.Info
#Region "  Constructors  "
    ''' <summary>
    ''' All properties read as their type defaults afterwards, the DateTime ones as
    ''' DateTime.MinValue; none is backed by a Nullable, so no getter here throws for being unset.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Arguments map one to one onto the properties in declaration order and go through the
    ''' Overridable setters, so a derived class's overrides run during this call.
    ''' </summary>
    Public Sub New(ByVal Empresa_aainfe As Short, ByVal MesFa_aainfe As System.DateTime, ByVal TipoApur_aainfe As Byte, ByVal NumNfe_aainfe As Integer, ByVal NumNfeol_aainfe As Integer, ByVal NumNfeob_aainfe As Integer, ByVal CodigoTaai_aainfe As String, ByVal ValorAjuste_aainfe As Double, ByVal DataCad_aainfe As System.DateTime, ByVal UsrCad_aainfe As String)
        'Use Class properties so any custom defaults are used if values are not passed.
        Me.Empresa_aainfe = Empresa_aainfe
        Me.MesFa_aainfe = MesFa_aainfe
        Me.TipoApur_aainfe = TipoApur_aainfe
        Me.NumNfe_aainfe = NumNfe_aainfe
        Me.NumNfeol_aainfe = NumNfeol_aainfe
        Me.NumNfeob_aainfe = NumNfeob_aainfe
        Me.CodigoTaai_aainfe = CodigoTaai_aainfe
        Me.ValorAjuste_aainfe = ValorAjuste_aainfe
        Me.DataCad_aainfe = DataCad_aainfe
        Me.UsrCad_aainfe = UsrCad_aainfe
    End Sub

#End Region

#Region "  Public Properties  "
    Public Overridable Property Empresa_aainfe As Short
    Public Overridable Property MesFa_aainfe As System.DateTime
    Public Overridable Property TipoApur_aainfe As Byte
    ''' <summary>
    ''' NumNfe_aainfe, NumNfeol_aainfe and NumNfeob_aainfe are independent Integers; nothing here
    ''' checks that they relate to one another.
    ''' </summary>
    Public Overridable Property NumNfe_aainfe As Integer
    Public Overridable Property NumNfeol_aainfe As Integer
    Public Overridable Property NumNfeob_aainfe As Integer
    Public Overridable Property CodigoTaai_aainfe As String
    ''' <summary>
    ''' A Double holds binary floating point, so amounts such as 0.1 + 0.2 sum to
    ''' 0.30000000000000004 rather than exactly 0.3.
    ''' </summary>
    Public Overridable Property ValorAjuste_aainfe As Double
    Public Overridable Property DataCad_aainfe As System.DateTime
    Public Overridable Property UsrCad_aainfe As String
#End Region

    Dim _ColumnNames As _AjusteApuracaoICMSNotasFiscaisEnt.AjusteApuracaoICMSNotasFiscaisEntColumnNames
    Public Function ColumnNames() As _AjusteApuracaoICMSNotasFiscaisEnt.AjusteApuracaoICMSNotasFiscaisEntColumnNames
        ' The column-name object is created on the first call only and cached per instance, so
        ' repeated calls do not allocate.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _AjusteApuracaoICMSNotasFiscaisEnt.AjusteApuracaoICMSNotasFiscaisEntColumnNames
        End If

        Return _ColumnNames
    End Function

End Class
