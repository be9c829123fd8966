Imports System
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Util

''' <summary>
''' Classe para mapeamento da tabela Ctr_TipoImposto
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TipoImpostoInfo
    Inherits Talledex.UAU.DAL.Info
    
    Private _Num_Imp As Int32
    Private _Descr_Imp As String
    Private _DataCad_Imp As DateTime
    Private _UsrCad_Imp As String
    ''' <summary>
    ''' Byte, so only 0 through 255 fit. Converting a wider value outside that range throws
    ''' OverflowException.
    ''' </summary>
    Private _AtInat_Imp As Byte
    ''' <summary>
    ''' _TipoImposto_imp and _Anexos_imp are nullable Bytes. They are empty after the parameterless
    ''' constructor until their properties are set.
    ''' </summary>
    Private _TipoImposto_imp As Nullable(Of Byte)
    Private _Anexos_imp As Nullable(Of Byte)



#Region "Construtores"

    Public Sub New()

    End Sub
    ''' <summary>
    ''' Takes plain Byte for TipoImposto_imp and Anexos_imp, so both are always filled on this path.
    ''' Values go through the Overridable properties.
    ''' </summary>
    Public Sub New(ByVal Num_Imp As Int32, ByVal Descr_Imp As String, ByVal DataCad_Imp As DateTime, ByVal UsrCad_Imp As String, ByVal AtInat_Imp As Byte, ByVal TipoImposto_imp As Byte, ByVal Anexos_imp As Byte)
        Me.Num_Imp = Num_Imp
        Me.Descr_Imp = Descr_Imp
        Me.DataCad_Imp = DataCad_Imp
        Me.UsrCad_Imp = UsrCad_Imp
        Me.AtInat_Imp = AtInat_Imp
        Me.TipoImposto_imp = TipoImposto_imp
        Me.Anexos_imp = Anexos_imp
    End Sub

#End Region

#Region "Propriedades de mapeamento da tabela Ctr_TipoImposto do banco de dados"

    ''' <summary>
    ''' Obtém ou define o valor que indica Num_Imp
    ''' </summary>
    Public Overridable Property Num_Imp() As Int32
        Get
            Return Me._Num_Imp
        End Get
        Set(ByVal value As Int32)
            Me._Num_Imp = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica Descr_Imp
    ''' </summary>
    Public Overridable Property Descr_Imp() As String
        Get
            Return Me._Descr_Imp
        End Get
        Set(ByVal value As String)
            Me._Descr_Imp = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica DataCad_Imp
    ''' </summary>
    Public Overridable Property DataCad_Imp() As DateTime
        Get
            Return Me._DataCad_Imp
        End Get
        Set(ByVal value As DateTime)
            Me._DataCad_Imp = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica UsrCad_Imp
    ''' </summary>
    Public Overridable Property UsrCad_Imp() As String
        Get
            Return Me._UsrCad_Imp
        End Get
        Set(ByVal value As String)
            Me._UsrCad_Imp = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica AtInat_Imp
    ''' </summary>
    Public Overridable Property AtInat_Imp() As Byte
        Get
            Return Me._AtInat_Imp
        End Get
        Set(ByVal value As Byte)
            Me._AtInat_Imp = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica TipoImposto_imp
    ''' </summary>
    Public Overridable Property TipoImposto_imp() As Byte
        Get
            ' Throws InvalidOperationException if _TipoImposto_imp was never assigned.
            Return Me._TipoImposto_imp.Value
        End Get
        Set(ByVal value As Byte)
            Me._TipoImposto_imp = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém ou define o valor que indica Anexos_imp
    ''' </summary>
    Public Overridable Property Anexos_imp() As Byte
        Get
            ' Reading before any assignment throws InvalidOperationException, as with
            ' TipoImposto_imp.
            Return Me._Anexos_imp.Value
        End Get
        Set(ByVal value As Byte)
            Me._Anexos_imp = value
        End Set
    End Property

    ''' <summary>
    ''' Obtém Nomes das colunas da tabela Ctr_TipoImposto do banco de dados
    ''' </summary>
    Public Function ColumnNames() As _TipoImposto.TipoImpostoColumnNames
        ' Lazily created once per instance and then reused.
        If m_columNames Is Nothing Then
            m_columNames = New _TipoImposto.TipoImpostoColumnNames
        End If

        Return m_columNames
    End Function
    Dim m_columNames As _TipoImposto.TipoImpostoColumnNames

#End Region
End Class
