' Carries five column values of one CidadeDePara record behind overridable properties, for a data
' layer built on DALC.Info. DataAlt_Ciddp is the only Nullable field. Its Date property stores a
' value on every set and cannot be read before one has been stored. ColumnNames lazily builds a
' column-name object and caches it.
Imports System
Imports DALC = Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' Classe de informações da tabela/view CidadeDePara
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class CidadeDeParaInfo
    Inherits DALC.Info


#Region " Atributos "

    Private _NumCid_Ciddp As Int32
    Private _CodigoExterno_Ciddp As String
    Private _UsrAlt_Ciddp As String
    ''' <summary>
    ''' This field is empty after New(); the five-argument constructor always fills it, and no
    ''' setter can empty it again.
    ''' </summary>
    Private _DataAlt_Ciddp As Nullable(Of Date)
    Private _Tipo_Ciddp As Byte

#End Region

#Region " Construtores "

    Public Sub New()

    End Sub

    Public Sub New(ByVal NumCid_Ciddp As Int32, _
                        ByVal CodigoExterno_Ciddp As String, _
                        ByVal UsrAlt_Ciddp As String, _
                        ByVal DataAlt_Ciddp As Date, _
                        ByVal Tipo_Ciddp As Byte)

        ' Me resolves the name clash with each parameter. Each line goes through the Overridable
        ' setter.
        Me.NumCid_Ciddp = NumCid_Ciddp
        Me.CodigoExterno_Ciddp = CodigoExterno_Ciddp
        Me.UsrAlt_Ciddp = UsrAlt_Ciddp
        Me.DataAlt_Ciddp = DataAlt_Ciddp
        Me.Tipo_Ciddp = Tipo_Ciddp
    End Sub

#End Region

#Region " Propriedades "

    Public Overridable Property NumCid_Ciddp() As Int32
        Get
            Return Me._NumCid_Ciddp
        End Get
        Set(ByVal Value As Int32)
            Me._NumCid_Ciddp = Value
        End Set
    End Property

    Public Overridable Property CodigoExterno_Ciddp() As String
        Get
            Return Me._CodigoExterno_Ciddp
        End Get
        Set(ByVal Value As String)
            Me._CodigoExterno_Ciddp = Value
        End Set
    End Property

    Public Overridable Property UsrAlt_Ciddp() As String
        Get
            Return Me._UsrAlt_Ciddp
        End Get
        Set(ByVal Value As String)
            Me._UsrAlt_Ciddp = Value
        End Set
    End Property

    ''' <summary>
    ''' A read while the field has no value raises InvalidOperationException instead of returning
    ''' Date.MinValue.
    ''' </summary>
    Public Overridable Property DataAlt_Ciddp() As Date
        Get
            Return Me._DataAlt_Ciddp
        End Get
        Set(ByVal Value As Date)
            Me._DataAlt_Ciddp = Value
        End Set
    End Property

    Public Overridable Property Tipo_Ciddp() As Byte
        Get
            Return Me._Tipo_Ciddp
        End Get
        Set(ByVal Value As Byte)
            Me._Tipo_Ciddp = Value
        End Set
    End Property

#End Region


    Private _ciddpcolumnnames As _CidadeDePara.CidadeDeParaColumnNames

    Public Function ColumnNames() As _CidadeDePara.CidadeDeParaColumnNames
        ' The column-name object is built once, on the first call, and then returned unchanged by
        ' this instance.
        If _ciddpcolumnnames Is Nothing Then
            _ciddpcolumnnames = New _CidadeDePara.CidadeDeParaColumnNames
        End If
        Return _ciddpcolumnnames
    End Function

End Class
