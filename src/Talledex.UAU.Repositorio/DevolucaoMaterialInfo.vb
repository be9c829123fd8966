' Holds one material-return record as typed properties over private fields, and exposes the class
' to COM through a generated dual interface. Only NumNfSai_devm is stored as Nullable, so it is
' the only property whose getter throws when no value has been assigned. The others fall back to
' 0, False, Nothing or Date's minimum value. The full constructor assigns all twelve properties
' through their setters, and ColumnNames lazily supplies the DAL column-name helper.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DevolucaoMaterialInfo
    Inherits Info
#Region " Construtores "
    ''' <summary>
    ''' After this constructor, reading NumNfSai_devm throws InvalidOperationException until it is
    ''' set. NumNfEnt_devm, in contrast, simply reads 0.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Every argument, NumNfSai_devm included, goes through its Overridable setter, so the Nullable
    ''' field always holds a value when this constructor returns.
    ''' </summary>
    Public Sub New(ByVal Num_devm As Int32 _
                   , ByVal Empresa_devm As Int16 _
                   , ByVal NumNfSai_devm As Int32 _
                   , ByVal NumNfEnt_devm As Int32 _
                   , ByVal CodForn_devm As Int32 _
                   , ByVal Valor_devm As Double _
                   , ByVal Operacao_devm As Byte _
                   , ByVal DataCad_devm As Date _
                   , ByVal UsrCad_devm As String _
                   , ByVal Excluido_devm As Boolean _
                   , ByVal Obs_devm As String _
                   , ByVal Anexos_devm As Byte _
                  )
        Me.Num_devm = Num_devm
        Me.Empresa_devm = Empresa_devm
        Me.NumNfSai_devm = NumNfSai_devm
        Me.NumNfEnt_devm = NumNfEnt_devm
        Me.CodForn_devm = CodForn_devm
        Me.Valor_devm = Valor_devm
        Me.Operacao_devm = Operacao_devm
        Me.DataCad_devm = DataCad_devm
        Me.UsrCad_devm = UsrCad_devm
        Me.Excluido_devm = Excluido_devm
        Me.Obs_devm = Obs_devm
        Me.Anexos_devm = Anexos_devm

    End Sub

#End Region

#Region " Propriedades "

    Private _Num_devm As Int32
    Private _Empresa_devm As Int16
    ''' <summary>
    ''' The only Nullable field in this class, which lets an unset NumNfSai_devm be told apart from
    ''' a stored 0. Its counterpart, _NumNfEnt_devm, has no such distinction.
    ''' </summary>
    Private _NumNfSai_devm As Nullable(Of Int32)
    Private _NumNfEnt_devm As Int32
    Private _CodForn_devm As Int32
    Private _Valor_devm As Double
    Private _Operacao_devm As Byte
    Private _DataCad_devm As Date
    Private _UsrCad_devm As String
    Private _Excluido_devm As Boolean
    Private _Obs_devm As String
    ''' <summary>
    ''' A Byte, so 0 to 255 can be stored, and this class places no limit on the value.
    ''' </summary>
    Private _Anexos_devm As Byte

#Region " Num_devm "

    Public Overridable Property Num_devm() As Int32
        Get
            Return _Num_devm
        End Get
        Set(ByVal value As Int32)
            _Num_devm = value
        End Set
    End Property

#End Region

#Region " Empresa_devm "

    Public Overridable Property Empresa_devm() As Int16
        Get
            Return _Empresa_devm
        End Get
        Set(ByVal value As Int16)
            _Empresa_devm = value
        End Set
    End Property

#End Region

#Region " NumNfSai_devm "

    ''' <summary>
    ''' The getter unwraps with .Value. For example, after NumNfSai_devm = 120 it returns 120, but
    ''' on an unset object it throws. The setter always stores a value, so the property cannot be
    ''' reset to empty.
    ''' </summary>
    Public Overridable Property NumNfSai_devm() As Int32
        Get
            Return _NumNfSai_devm.Value
        End Get
        Set(ByVal value As Int32)
            _NumNfSai_devm = value
        End Set
    End Property

#End Region

#Region " NumNfEnt_devm "

    Public Overridable Property NumNfEnt_devm() As Int32
        Get
            Return _NumNfEnt_devm
        End Get
        Set(ByVal value As Int32)
            _NumNfEnt_devm = value
        End Set
    End Property

#End Region

#Region " CodForn_devm "

    Public Overridable Property CodForn_devm() As Int32
        Get
            Return _CodForn_devm
        End Get
        Set(ByVal value As Int32)
            _CodForn_devm = value
        End Set
    End Property

#End Region

#Region " Valor_devm "

    Public Overridable Property Valor_devm() As Double
        Get
            Return _Valor_devm
        End Get
        Set(ByVal value As Double)
            _Valor_devm = value
        End Set
    End Property

#End Region

#Region " Operacao_devm "

    Public Overridable Property Operacao_devm() As Byte
        Get
            Return _Operacao_devm
        End Get
        Set(ByVal value As Byte)
            _Operacao_devm = value
        End Set
    End Property

#End Region

#Region " DataCad_devm "

    Public Overridable Property DataCad_devm() As Date
        Get
            Return _DataCad_devm
        End Get
        Set(ByVal value As Date)
            _DataCad_devm = value
        End Set
    End Property

#End Region

#Region " UsrCad_devm "

    Public Overridable Property UsrCad_devm() As String
        Get
            Return _UsrCad_devm
        End Get
        Set(ByVal value As String)
            _UsrCad_devm = value
        End Set
    End Property

#End Region

#Region " Excluido_devm "

    Public Overridable Property Excluido_devm() As Boolean
        Get
            Return _Excluido_devm
        End Get
        Set(ByVal value As Boolean)
            _Excluido_devm = value
        End Set
    End Property

#End Region

#Region " Obs_devm "

    Public Overridable Property Obs_devm() As String
        Get
            Return _Obs_devm
        End Get
        Set(ByVal value As String)
            _Obs_devm = value
        End Set
    End Property

#End Region

#Region " Anexos_devm "

    Public Overridable Property Anexos_devm() As Byte
        Get
            Return _Anexos_devm
        End Get
        Set(ByVal value As Byte)
            _Anexos_devm = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Built only when ColumnNames is first called.
    ''' </summary>
    Private _columnNames As _DevolucaoMaterial.DevolucaoMaterialColumnNames
    ''' <summary>
    ''' Retorna os nomes das colunas dessa classe.
    ''' Utilizado para facilitar futuras manutenções e não
    ''' obrigar alterações nas chamadas existentes a essa classe,
    ''' caso algum nome de coluna seja alterado.
    ''' </summary>
    Public Function ColumnNames() As _DevolucaoMaterial.DevolucaoMaterialColumnNames
        ' Lazy creation: the first call builds the helper and later calls return that same
        ' instance.
        If _columnNames Is Nothing Then _columnNames = New _DevolucaoMaterial.DevolucaoMaterialColumnNames()
        Return _columnNames
    End Function
#End Region
End Class
