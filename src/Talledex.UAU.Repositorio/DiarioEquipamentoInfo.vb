' Holds one equipment-log entry as typed properties over private fields, and exposes the class to
' COM through a generated dual interface. The departure fields (DataSaida, HorimetroSaida) and the
' registration fields are plain types. The return, alteration and approval fields, along with
' EmpObrLotacao, are Nullable and must be assigned before they are read. The full constructor sets
' all nineteen properties through their setters, so an object built with it can be read in full.
' ColumnNames lazily supplies the DAL column-name helper.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DiarioEquipamentoInfo
    Inherits Info
#Region " Construtores "
    ''' <summary>
    ''' Five getters throw InvalidOperationException on an object built this way until they are set:
    ''' DataRetorno_DiaEqu, HorimetroRetorno_DiaEqu, DataAlt_DiaEqu, DataAprov_DiaEqu and
    ''' EmpObrLotacao_DiaEqu. The remaining getters return 0, False, Nothing or Date's minimum
    ''' value.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Each argument is routed through the Overridable setter. This gives all five Nullable fields
    ''' a value, so after this constructor every getter can be read.
    ''' </summary>
    Public Sub New(ByVal NumPatEqu_DiaEqu As Int32 _
                   , ByVal NumSeq_DiaEqu As Int32 _
                   , ByVal DataSaida_DiaEqu As Date _
                   , ByVal HorimetroSaida_DiaEqu As Double _
                   , ByVal DataRetorno_DiaEqu As Date _
                   , ByVal HorimetroRetorno_DiaEqu As Double _
                   , ByVal Origem_DiaEqu As String _
                   , ByVal Destino_DiaEqu As String _
                   , ByVal DescServ_DiaEqu As String _
                   , ByVal CodOperador_DiaEqu As Int32 _
                   , ByVal UsrCad_DiaEqu As String _
                   , ByVal DataCad_DiaEqu As Date _
                   , ByVal UsrAlt_DiaEqu As String _
                   , ByVal DataAlt_DiaEqu As Date _
                   , ByVal AprovDesap_DiaEqu As Boolean _
                   , ByVal UsrAprov_DiaEqu As String _
                   , ByVal DataAprov_DiaEqu As Date _
                   , ByVal EmpObrLotacao_DiaEqu As Int16 _
                   , ByVal CodObrLotacao_DiaEqu As String _
                  )
        Me.NumPatEqu_DiaEqu = NumPatEqu_DiaEqu
        Me.NumSeq_DiaEqu = NumSeq_DiaEqu
        Me.DataSaida_DiaEqu = DataSaida_DiaEqu
        Me.HorimetroSaida_DiaEqu = HorimetroSaida_DiaEqu
        Me.DataRetorno_DiaEqu = DataRetorno_DiaEqu
        Me.HorimetroRetorno_DiaEqu = HorimetroRetorno_DiaEqu
        Me.Origem_DiaEqu = Origem_DiaEqu
        Me.Destino_DiaEqu = Destino_DiaEqu
        Me.DescServ_DiaEqu = DescServ_DiaEqu
        Me.CodOperador_DiaEqu = CodOperador_DiaEqu
        Me.UsrCad_DiaEqu = UsrCad_DiaEqu
        Me.DataCad_DiaEqu = DataCad_DiaEqu
        Me.UsrAlt_DiaEqu = UsrAlt_DiaEqu
        Me.DataAlt_DiaEqu = DataAlt_DiaEqu
        Me.AprovDesap_DiaEqu = AprovDesap_DiaEqu
        Me.UsrAprov_DiaEqu = UsrAprov_DiaEqu
        Me.DataAprov_DiaEqu = DataAprov_DiaEqu
        Me.EmpObrLotacao_DiaEqu = EmpObrLotacao_DiaEqu
        Me.CodObrLotacao_DiaEqu = CodObrLotacao_DiaEqu

    End Sub

#End Region

#Region " Propriedades "

    Private _NumPatEqu_DiaEqu As Int32
    Private _NumSeq_DiaEqu As Int32
    ''' <summary>
    ''' The departure date and hour-meter reading are plain value types, so a fresh object reports
    ''' Date's minimum value and 0.0 for them rather than throwing.
    ''' </summary>
    Private _DataSaida_DiaEqu As Date
    Private _HorimetroSaida_DiaEqu As Double
    ''' <summary>
    ''' Return date and hour-meter reading are Nullable, so "not set" is kept apart from a real 0.0
    ''' reading.
    ''' </summary>
    Private _DataRetorno_DiaEqu As Nullable(Of Date)
    Private _HorimetroRetorno_DiaEqu As Nullable(Of Double)
    Private _Origem_DiaEqu As String
    Private _Destino_DiaEqu As String
    Private _DescServ_DiaEqu As String
    Private _CodOperador_DiaEqu As Int32
    Private _UsrCad_DiaEqu As String
    Private _DataCad_DiaEqu As Date
    Private _UsrAlt_DiaEqu As String
    ''' <summary>
    ''' The alteration and approval dates, and the Int16 at 1055, are also Nullable, while their
    ''' matching user strings (UsrAlt, UsrAprov) are plain and just read Nothing when unset.
    ''' </summary>
    Private _DataAlt_DiaEqu As Nullable(Of Date)
    Private _AprovDesap_DiaEqu As Boolean
    Private _UsrAprov_DiaEqu As String
    Private _DataAprov_DiaEqu As Nullable(Of Date)
    Private _EmpObrLotacao_DiaEqu As Nullable(Of Int16)
    Private _CodObrLotacao_DiaEqu As String

#Region " NumPatEqu_DiaEqu "

    Public Overridable Property NumPatEqu_DiaEqu() As Int32
        Get
            Return _NumPatEqu_DiaEqu
        End Get
        Set(ByVal value As Int32)
            _NumPatEqu_DiaEqu = value
        End Set
    End Property

#End Region

#Region " NumSeq_DiaEqu "

    Public Overridable Property NumSeq_DiaEqu() As Int32
        Get
            Return _NumSeq_DiaEqu
        End Get
        Set(ByVal value As Int32)
            _NumSeq_DiaEqu = value
        End Set
    End Property

#End Region

#Region " DataSaida_DiaEqu "

    Public Overridable Property DataSaida_DiaEqu() As Date
        Get
            Return _DataSaida_DiaEqu
        End Get
        Set(ByVal value As Date)
            _DataSaida_DiaEqu = value
        End Set
    End Property

#End Region

#Region " HorimetroSaida_DiaEqu "

    Public Overridable Property HorimetroSaida_DiaEqu() As Double
        Get
            Return _HorimetroSaida_DiaEqu
        End Get
        Set(ByVal value As Double)
            _HorimetroSaida_DiaEqu = value
        End Set
    End Property

#End Region

#Region " DataRetorno_DiaEqu "

    ''' <summary>
    ''' The getter unwraps with .Value and throws while the field is empty. Once any date is
    ''' assigned, the setter cannot put the field back to empty.
    ''' </summary>
    Public Overridable Property DataRetorno_DiaEqu() As Date
        Get
            Return _DataRetorno_DiaEqu.Value
        End Get
        Set(ByVal value As Date)
            _DataRetorno_DiaEqu = value
        End Set
    End Property

#End Region

#Region " HorimetroRetorno_DiaEqu "

    ''' <summary>
    ''' For example, after HorimetroRetorno_DiaEqu = 1520.5 it returns 1520.5. Before any assignment
    ''' the read throws, whereas HorimetroSaida_DiaEqu would return 0.0 instead.
    ''' </summary>
    Public Overridable Property HorimetroRetorno_DiaEqu() As Double
        Get
            Return _HorimetroRetorno_DiaEqu.Value
        End Get
        Set(ByVal value As Double)
            _HorimetroRetorno_DiaEqu = value
        End Set
    End Property

#End Region

#Region " Origem_DiaEqu "

    Public Overridable Property Origem_DiaEqu() As String
        Get
            Return _Origem_DiaEqu
        End Get
        Set(ByVal value As String)
            _Origem_DiaEqu = value
        End Set
    End Property

#End Region

#Region " Destino_DiaEqu "

    Public Overridable Property Destino_DiaEqu() As String
        Get
            Return _Destino_DiaEqu
        End Get
        Set(ByVal value As String)
            _Destino_DiaEqu = value
        End Set
    End Property

#End Region

#Region " DescServ_DiaEqu "

    Public Overridable Property DescServ_DiaEqu() As String
        Get
            Return _DescServ_DiaEqu
        End Get
        Set(ByVal value As String)
            _DescServ_DiaEqu = value
        End Set
    End Property

#End Region

#Region " CodOperador_DiaEqu "

    Public Overridable Property CodOperador_DiaEqu() As Int32
        Get
            Return _CodOperador_DiaEqu
        End Get
        Set(ByVal value As Int32)
            _CodOperador_DiaEqu = value
        End Set
    End Property

#End Region

#Region " UsrCad_DiaEqu "

    Public Overridable Property UsrCad_DiaEqu() As String
        Get
            Return _UsrCad_DiaEqu
        End Get
        Set(ByVal value As String)
            _UsrCad_DiaEqu = value
        End Set
    End Property

#End Region

#Region " DataCad_DiaEqu "

    Public Overridable Property DataCad_DiaEqu() As Date
        Get
            Return _DataCad_DiaEqu
        End Get
        Set(ByVal value As Date)
            _DataCad_DiaEqu = value
        End Set
    End Property

#End Region

#Region " UsrAlt_DiaEqu "

    Public Overridable Property UsrAlt_DiaEqu() As String
        Get
            Return _UsrAlt_DiaEqu
        End Get
        Set(ByVal value As String)
            _UsrAlt_DiaEqu = value
        End Set
    End Property

#End Region

#Region " DataAlt_DiaEqu "

    ''' <summary>
    ''' Same rule as DataRetorno_DiaEqu: the getter throws until a date has been assigned.
    ''' </summary>
    Public Overridable Property DataAlt_DiaEqu() As Date
        Get
            Return _DataAlt_DiaEqu.Value
        End Get
        Set(ByVal value As Date)
            _DataAlt_DiaEqu = value
        End Set
    End Property

#End Region

#Region " AprovDesap_DiaEqu "

    Public Overridable Property AprovDesap_DiaEqu() As Boolean
        Get
            Return _AprovDesap_DiaEqu
        End Get
        Set(ByVal value As Boolean)
            _AprovDesap_DiaEqu = value
        End Set
    End Property

#End Region

#Region " UsrAprov_DiaEqu "

    Public Overridable Property UsrAprov_DiaEqu() As String
        Get
            Return _UsrAprov_DiaEqu
        End Get
        Set(ByVal value As String)
            _UsrAprov_DiaEqu = value
        End Set
    End Property

#End Region

#Region " DataAprov_DiaEqu "

    ''' <summary>
    ''' Reading it requires a prior assignment, because the getter uses .Value on the Nullable
    ''' field.
    ''' </summary>
    Public Overridable Property DataAprov_DiaEqu() As Date
        Get
            Return _DataAprov_DiaEqu.Value
        End Get
        Set(ByVal value As Date)
            _DataAprov_DiaEqu = value
        End Set
    End Property

#End Region

#Region " EmpObrLotacao_DiaEqu "

    ''' <summary>
    ''' Backed by Nullable(Of Int16). Values outside -32768 to 32767 cannot be passed in, and an
    ''' unset field throws on read.
    ''' </summary>
    Public Overridable Property EmpObrLotacao_DiaEqu() As Int16
        Get
            Return _EmpObrLotacao_DiaEqu.Value
        End Get
        Set(ByVal value As Int16)
            _EmpObrLotacao_DiaEqu = value
        End Set
    End Property

#End Region

#Region " CodObrLotacao_DiaEqu "

    Public Overridable Property CodObrLotacao_DiaEqu() As String
        Get
            Return _CodObrLotacao_DiaEqu
        End Get
        Set(ByVal value As String)
            _CodObrLotacao_DiaEqu = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Nothing until the first ColumnNames call builds it.
    ''' </summary>
    Private _columnNames As _DiarioEquipamento.DiarioEquipamentoColumnNames
    ''' <summary>
    ''' Retorna os nomes das colunas dessa classe.
    ''' Utilizado para facilitar futuras manutenções e não
    ''' obrigar alterações nas chamadas existentes a essa classe,
    ''' caso algum nome de coluna seja alterado.
    ''' </summary>
    Public Function ColumnNames() As _DiarioEquipamento.DiarioEquipamentoColumnNames
        ' Created on the first call and reused afterwards, so every caller on this object gets the
        ' same helper.
        If _columnNames Is Nothing Then _columnNames = New _DiarioEquipamento.DiarioEquipamentoColumnNames()
        Return _columnNames
    End Function
#End Region
End Class
