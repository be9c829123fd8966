' Holds one row tying a company, work, process and instalment number to a sequential instalment
' number, as overridable properties over private fields paired with column names from
' Talledex.UAU.DAL. It is filled either through the five-argument constructor or by setting
' properties after the empty one. No field is nullable, so unset values read as 0 or Nothing.
' ColumnNames lazily creates and reuses its column-name object.
Imports Talledex.UAU.DAL
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual), _
 System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Interoperability", "CA1409:ComVisibleTypesShouldBeCreatable")> _
Public Class SequenciaParcelaProcessoInfo

    Inherits Info

#Region "Atributos Privados"

    ''' <summary>
    ''' Int16 limits the company code to -32768..32767.
    ''' </summary>
    Private _Empresa_pps As Int16
    Private _Obra_pps As String
    Private _NumProc_pps As Int32
    Private _NumParc_pps As Int32
    ''' <summary>
    ''' Stored as given; this class does not generate or check the sequence.
    ''' </summary>
    Private _NumSeqParcela_pps As Int32

#End Region

    ''' <summary>
    ''' Leaves numbers at 0 and the work code at Nothing.
    ''' </summary>
    Public Sub New()


    End Sub

    ''' <summary>
    ''' Parameter order is company, work, process, instalment, sequence; swapping the Int32
    ''' arguments compiles without error but stores them in the wrong properties.
    ''' </summary>
    Public Sub New(ByVal Empresa_pps As Int16, ByVal Obra_pps As String, ByVal NumProc_pps As Int32, ByVal NumParc_pps As Int32, ByVal NumSeqParcela_pps As Int32)


        ' Me. is needed because parameters share their properties' names.
        Me.Empresa_pps = Empresa_pps
        Me.Obra_pps = Obra_pps
        Me.NumProc_pps = NumProc_pps
        Me.NumParc_pps = NumParc_pps
        Me.NumSeqParcela_pps = NumSeqParcela_pps

    End Sub

#Region "Atributos de Acesso a Dados - Métodos de Instancia"

    ''' <summary>
    ''' Código da Empresa.(Catálogo 1 - Empresas)
    '''</summary>
    Public Overridable Property Empresa_pps() As Int16
        Get
            Return Me._Empresa_pps
        End Get
        Set(ByVal Value As Int16)
            Me._Empresa_pps = Value
        End Set
    End Property

    ''' <summary>
    ''' Código da Obra. (FMAT_CADOBRAS.OBR)
    '''</summary>
    Public Overridable Property Obra_pps() As String
        Get
            Return Me._Obra_pps
        End Get
        Set(ByVal Value As String)
            Me._Obra_pps = Value
        End Set
    End Property

    ''' <summary>
    ''' Número do Processo.(FIN_PROCESSOS.NUM_PROC)
    '''</summary>
    Public Overridable Property NumProc_pps() As Int32
        Get
            Return Me._NumProc_pps
        End Get
        Set(ByVal Value As Int32)
            Me._NumProc_pps = Value
        End Set
    End Property

    ''' <summary>
    ''' Número da Parcela.(Contrato a Receber/Cta. Corrente da Mão de Obra).
    '''</summary>
    Public Overridable Property NumParc_pps() As Int32
        Get
            Return Me._NumParc_pps
        End Get
        Set(ByVal Value As Int32)
            Me._NumParc_pps = Value
        End Set
    End Property

    ''' <summary>
    ''' Número Sequencial da Parcela.
    '''</summary>
    Public Overridable Property NumSeqParcela_pps() As Int32
        Get
            Return Me._NumSeqParcela_pps
        End Get
        Set(ByVal Value As Int32)
            Me._NumSeqParcela_pps = Value
        End Set
    End Property

#End Region

    ' Definição do ColumnNames

    Private cof As _SequenciaParcelaProcesso.SequenciaParcelaProcessoColumnNames
    ''' <summary>
    ''' Creates the column-name object once per instance, caches it in cof, and returns it on later
    ''' calls.
    ''' </summary>
    Public Function ColumnNames() As _SequenciaParcelaProcesso.SequenciaParcelaProcessoColumnNames
        If cof Is Nothing Then cof = New _SequenciaParcelaProcesso.SequenciaParcelaProcessoColumnNames
        Return cof
    End Function

End Class
