' Carries the six column values of one CCorrenteLocalArquivo record behind overridable properties,
' for a data layer built on DALC.Info. It is filled either through the setters after the empty
' constructor or by the six-argument constructor. ColumnNames supplies a column-name object that
' is built on first use and reused by the instance.
Imports System
Imports DALC = Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' Classe de informações da tabela/view CCorrenteLocalArquivo
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class CCorrenteLocalArquivoInfo
    Inherits DALC.Info


#Region " Atributos "

    ''' <summary>
    ''' These fields are Private, so derived classes reach them only through the properties, unlike
    ''' the Protected fields of CCorrenteInfo.
    ''' </summary>
    Private _Empresa_cla As Short
    Private _Numero_cla As Short
    Private _Conta_cla As String
    Private _NumLocArqBancario_cla As Int32
    Private _UsrCad_cla As String
    ''' <summary>
    ''' This field is not Nullable. After New() it reads Date.MinValue (1/1/0001), and the Short and
    ''' Int32 fields read 0, all without error.
    ''' </summary>
    Private _DataCad_cla As Date

#End Region

#Region " Construtores "

    Public Sub New()

    End Sub

    Public Sub New(ByVal Empresa_cla As Short, _
                        ByVal Numero_cla As Short, _
                        ByVal Conta_cla As String, _
                        ByVal NumLocArqBancario_cla As Int32, _
                        ByVal UsrCad_cla As String, _
                        ByVal DataCad_cla As Date)

        ' Assigning through Me runs the Overridable setters rather than writing the fields, so a
        ' derived override takes part in construction.
        Me.Empresa_cla = Empresa_cla
        Me.Numero_cla = Numero_cla
        Me.Conta_cla = Conta_cla
        Me.NumLocArqBancario_cla = NumLocArqBancario_cla
        Me.UsrCad_cla = UsrCad_cla
        Me.DataCad_cla = DataCad_cla
    End Sub

#End Region

#Region " Propriedades "

    Public Overridable Property Empresa_cla() As Short
        Get
            Return Me._Empresa_cla
        End Get
        Set(ByVal Value As Short)
            Me._Empresa_cla = Value
        End Set
    End Property

    Public Overridable Property Numero_cla() As Short
        Get
            Return Me._Numero_cla
        End Get
        Set(ByVal Value As Short)
            Me._Numero_cla = Value
        End Set
    End Property

    Public Overridable Property Conta_cla() As String
        Get
            Return Me._Conta_cla
        End Get
        Set(ByVal Value As String)
            Me._Conta_cla = Value
        End Set
    End Property

    Public Overridable Property NumLocArqBancario_cla() As Int32
        Get
            Return Me._NumLocArqBancario_cla
        End Get
        Set(ByVal Value As Int32)
            Me._NumLocArqBancario_cla = Value
        End Set
    End Property

    Public Overridable Property UsrCad_cla() As String
        Get
            Return Me._UsrCad_cla
        End Get
        Set(ByVal Value As String)
            Me._UsrCad_cla = Value
        End Set
    End Property

    Public Overridable Property DataCad_cla() As Date
        Get
            Return Me._DataCad_cla
        End Get
        Set(ByVal Value As Date)
            Me._DataCad_cla = Value
        End Set
    End Property

#End Region


    Private _cclocalarquivocolumnnames As _CCorrenteLocalArquivo.CCorrenteLocalArquivoColumnNames

    Public Function ColumnNames() As _CCorrenteLocalArquivo.CCorrenteLocalArquivoColumnNames
        ' The Nothing check delays creation to the first call; after that the same object is
        ' returned for the life of this instance.
        If _cclocalarquivocolumnnames Is Nothing Then
            _cclocalarquivocolumnnames = New _CCorrenteLocalArquivo.CCorrenteLocalArquivoColumnNames
        End If
        Return _cclocalarquivocolumnnames
    End Function

End Class
