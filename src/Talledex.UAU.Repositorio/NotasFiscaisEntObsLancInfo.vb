' Holds five typed values behind Overridable properties and hands out a lazily cached column-names
' object from the _NotasFiscaisEntObsLanc types. An object is filled after the empty constructor
' or through the five-argument constructor. No field here is Nullable, so every getter returns a
' value even on a new object. The AutoDual attribute makes the public members part of a COM
' interface.
Imports System
Imports Talledex.UAU.DAL

''' <summary>
''' Informações relacionadas a tabela NotasFiscaisEntObsLanc
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class NotasFiscaisEntObsLancInfo

    Inherits Talledex.UAU.DAL.Info


#Region " Properties "

    ''' <summary>
    ''' Numeric fields start at 0 on a new object, so reading a zero does not show whether the value
    ''' was ever assigned. String fields start as Nothing.
    ''' </summary>
    Private _Empresa_nfeol As Int16
    Public Overridable Property Empresa_nfeol() As Int16
        Get
            Return _Empresa_nfeol
        End Get
        Set(ByVal Value As Int16)
            _Empresa_nfeol = Value
        End Set
    End Property

    Private _NumNfe_nfeol As Int32
    Public Overridable Property NumNfe_nfeol() As Int32
        Get
            Return _NumNfe_nfeol
        End Get
        Set(ByVal Value As Int32)
            _NumNfe_nfeol = Value
        End Set
    End Property

    Private _Num_nfeol As Int32
    Public Overridable Property Num_nfeol() As Int32
        Get
            Return _Num_nfeol
        End Get
        Set(ByVal Value As Int32)
            _Num_nfeol = Value
        End Set
    End Property

    Private _CodigoTolf_nfeol As String
    Public Overridable Property CodigoTolf_nfeol() As String
        Get
            Return _CodigoTolf_nfeol
        End Get
        Set(ByVal Value As String)
            _CodigoTolf_nfeol = Value
        End Set
    End Property

    Private _DescrCompl_nfeol As String
    Public Overridable Property DescrCompl_nfeol() As String
        Get
            Return _DescrCompl_nfeol
        End Get
        Set(ByVal Value As String)
            _DescrCompl_nfeol = Value
        End Set
    End Property

#End Region

#Region "Construtores"

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties, so subclass setter overrides run during
    ''' construction.
    ''' </summary>
    Public Sub New(ByVal Empresa_nfeol As Int16, ByVal NumNfe_nfeol As Int32, ByVal Num_nfeol As Int32, ByVal CodigoTolf_nfeol As String, ByVal DescrCompl_nfeol As String)
        Me.Empresa_nfeol = Empresa_nfeol
        Me.NumNfe_nfeol = NumNfe_nfeol
        Me.Num_nfeol = Num_nfeol
        Me.CodigoTolf_nfeol = CodigoTolf_nfeol
        Me.DescrCompl_nfeol = DescrCompl_nfeol
    End Sub

#End Region

#Region "Métodos públicos"

    ''' <summary>
    ''' Created on the first ColumnNames call and reused for every later call on the same object.
    ''' </summary>
    Private columnNamesCache As _NotasFiscaisEntObsLanc.NotasFiscaisEntObsLancColumnNames
    Public Function ColumnNames() As _NotasFiscaisEntObsLanc.NotasFiscaisEntObsLancColumnNames
        If columnNamesCache Is Nothing Then columnNamesCache = New _NotasFiscaisEntObsLanc.NotasFiscaisEntObsLancColumnNames
        Return columnNamesCache
    End Function

#End Region

End Class
