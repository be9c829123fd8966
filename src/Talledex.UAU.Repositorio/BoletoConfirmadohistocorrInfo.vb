' Two record classes derived from UAU.DAL.Info each hold one row as overridable properties, filled
' either through the empty constructor and setters or through a constructor that assigns every
' property. Each class exposes ColumnNames, which builds its column-name object on the first call
' and returns that same object afterwards. In the first class only TipoCobranca_bcho is backed by
' a nullable field, so it alone throws when read before being set; the second class has no such
' field.
Option Strict On

Imports Talledex.UAU.DAL

#Region "BoletoConfirmadoHistOcorrInfo"
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class BoletoConfirmadoHistOcorrInfo
    Inherits UAU.DAL.Info

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Values reach the fields through the Overridable setters, so TipoCobranca_bcho gets a value
    ''' here and any subclass overrides run during construction.
    ''' </summary>
    Public Sub New(Num_bcho As Int32, SeuNum_bcho As Int64, Banco_bcho As Int16, NumBol_bcho As Int32, Ocorrencia_bcho As String _
               , TipoMovimento_bcho As Boolean, ClienteVen_bcho As Int32, Empresa_bcho As Int16, ContaBanco_bcho As String _
               , TipoCobranca_bcho As System.Byte, NomeArquivo_bcho As String, DataCad_bcho As DateTime, UsrCad_bcho As String _
        )
        Me.Num_bcho = Num_bcho
        Me.SeuNum_bcho = SeuNum_bcho
        Me.Banco_bcho = Banco_bcho
        Me.NumBol_bcho = NumBol_bcho
        Me.Ocorrencia_bcho = Ocorrencia_bcho
        Me.TipoMovimento_bcho = TipoMovimento_bcho
        Me.ClienteVen_bcho = ClienteVen_bcho
        Me.Empresa_bcho = Empresa_bcho
        Me.ContaBanco_bcho = ContaBanco_bcho
        Me.TipoCobranca_bcho = TipoCobranca_bcho
        Me.NomeArquivo_bcho = NomeArquivo_bcho
        Me.DataCad_bcho = DataCad_bcho
        Me.UsrCad_bcho = UsrCad_bcho

    End Sub

    Public Overridable Property Num_bcho As Int32

    Public Overridable Property SeuNum_bcho As Int64

    Public Overridable Property Banco_bcho As Int16

    Public Overridable Property NumBol_bcho As Int32

    Public Overridable Property Ocorrencia_bcho As String

    Public Overridable Property TipoMovimento_bcho As Boolean

    Public Overridable Property ClienteVen_bcho As Int32

    Public Overridable Property Empresa_bcho As Int16

    Public Overridable Property ContaBanco_bcho As String

    ''' <summary>
    ''' Nothing on an instance built with the empty constructor; the Byte setter can fill it but
    ''' never clear it again.
    ''' </summary>
    Private _TipoCobranca_bcho As System.Byte?

    Public Overridable Property TipoCobranca_bcho As System.Byte
        Get
            ' Throws InvalidOperationException when the field has no value, for example after New
            ' BoletoConfirmadoHistOcorrInfo() with no assignment.
            Return _TipoCobranca_bcho.Value
        End Get
        Set(value As System.Byte)
            _TipoCobranca_bcho = value
        End Set
    End Property

    Public Overridable Property NomeArquivo_bcho As String

    Public Overridable Property DataCad_bcho As DateTime

    Public Overridable Property UsrCad_bcho As String


    Private _columnNames As Talledex.UAU.Repositorio._BoletoConfirmadoHistOcorr.BoletoConfirmadoHistOcorrColumnNames

    Public Function ColumnNames() As Talledex.UAU.Repositorio._BoletoConfirmadoHistOcorr.BoletoConfirmadoHistOcorrColumnNames

        ' The created object is cached in _columnNames, so repeated calls return the same
        ' reference.
        If _columnNames Is Nothing Then
            _columnNames = New Talledex.UAU.Repositorio._BoletoConfirmadoHistOcorr.BoletoConfirmadoHistOcorrColumnNames()
        End If

        Return _columnNames

    End Function

End Class
#End Region

#Region "BoletoConfirmadoHistOcorrMotivoInfo"
''' <summary>
''' AutoDual exposes the public members to COM through a generated dual interface, as for the class
''' above.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class BoletoConfirmadoHistOcorrMotivoInfo
    Inherits UAU.DAL.Info

    Public Sub New()
    End Sub

    ''' <summary>
    ''' All three properties are auto-implemented with type defaults, so the empty constructor
    ''' yields 0, 0 and Nothing rather than throwing on read.
    ''' </summary>
    Public Sub New(NumBcho_bchm As Int32, Num_bchm As Int32, CodigoMotivo_bchm As String _
        )
        Me.NumBcho_bchm = NumBcho_bchm
        Me.Num_bchm = Num_bchm
        Me.CodigoMotivo_bchm = CodigoMotivo_bchm

    End Sub

    Public Overridable Property NumBcho_bchm As Int32

    Public Overridable Property Num_bchm As Int32

    Public Overridable Property CodigoMotivo_bchm As String


    Private _columnNames As Talledex.UAU.Repositorio._BoletoConfirmadoHistOcorrMotivo.BoletoConfirmadoHistOcorrMotivoColumnNames

    Public Function ColumnNames() As Talledex.UAU.Repositorio._BoletoConfirmadoHistOcorrMotivo.BoletoConfirmadoHistOcorrMotivoColumnNames

        ' Same lazy pattern: the object is built once per instance, on the first call.
        If _columnNames Is Nothing Then
            _columnNames = New Talledex.UAU.Repositorio._BoletoConfirmadoHistOcorrMotivo.BoletoConfirmadoHistOcorrMotivoColumnNames()
        End If

        Return _columnNames

    End Function

End Class
#End Region
