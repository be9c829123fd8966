Imports System.Data.SqlClient
Imports UAU.Servidor

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ComissaoParcelasCalculoInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Variables"
    ''' <summary>
    ''' The fields are Private, so subclasses can change state only through the Overridable
    ''' properties.
    ''' </summary>
    Private _NumCfc_cpc As Int32
    Private _Num_cpc As Int32
    Private _TipoPar_cpc As String
    Private _Tipo_cpc As Byte
    Private _Valor_cpc As Double
    ''' <summary>
    ''' The only Nullable field here. It stays empty until NumParc_cpc is assigned.
    ''' </summary>
    Private _NumParc_cpc As Nullable(Of Int16)
    Private _UsrCad_cpc As String
    ''' <summary>
    ''' A plain Date, so after the empty constructor it holds Date's default value rather than
    ''' throwing.
    ''' </summary>
    Private _DataCad_cpc As Date
#End Region

#Region "Constructors"
    Public Sub New()
    End Sub

    ''' <summary>
    ''' NumParc_cpc is taken as a plain Int16, so construction through this overload always leaves
    ''' it with a value.
    ''' </summary>
    Public Sub New(ByVal NumCfc_cpc As Int32, ByVal Num_cpc As Int32, ByVal TipoPar_cpc As String, ByVal Tipo_cpc As Byte, ByVal Valor_cpc As Double, ByVal NumParc_cpc As Int16, ByVal UsrCad_cpc As String, ByVal DataCad_cpc As Date)
        Me.NumCfc_cpc = NumCfc_cpc
        Me.Num_cpc = Num_cpc
        Me.TipoPar_cpc = TipoPar_cpc
        Me.Tipo_cpc = Tipo_cpc
        Me.Valor_cpc = Valor_cpc
        Me.NumParc_cpc = NumParc_cpc
        Me.UsrCad_cpc = UsrCad_cpc
        Me.DataCad_cpc = DataCad_cpc

    End Sub

#End Region

#Region "Public Properties"

    Public Overridable Property NumCfc_cpc() As Int32
        Get
            Return _NumCfc_cpc
        End Get
        Set(ByVal Value As Int32)
            _NumCfc_cpc = Value
        End Set
    End Property

    Public Overridable Property Num_cpc() As Int32
        Get
            Return _Num_cpc
        End Get
        Set(ByVal Value As Int32)
            _Num_cpc = Value
        End Set
    End Property

    Public Overridable Property TipoPar_cpc() As String
        Get
            Return _TipoPar_cpc
        End Get
        Set(ByVal Value As String)
            _TipoPar_cpc = Value
        End Set
    End Property

    Public Overridable Property Tipo_cpc() As Byte
        Get
            Return _Tipo_cpc
        End Get
        Set(ByVal Value As Byte)
            _Tipo_cpc = Value
        End Set
    End Property

    Public Overridable Property Valor_cpc() As Double
        Get
            Return _Valor_cpc
        End Get
        Set(ByVal Value As Double)
            _Valor_cpc = Value
        End Set
    End Property

    Public Overridable Property NumParc_cpc() As Int16
        Get
            ' Throws InvalidOperationException when read before any assignment. A value of 12
            ' stored by the setter reads back as 12.
            Return _NumParc_cpc.Value
        End Get
        Set(ByVal Value As Int16)
            ' Wraps the value in a Nullable that has a value, so once set the field cannot be
            ' emptied through the property.
            _NumParc_cpc = New Nullable(Of Int16)(Value)
        End Set
    End Property

    Public Overridable Property UsrCad_cpc() As String
        Get
            Return _UsrCad_cpc
        End Get
        Set(ByVal Value As String)
            _UsrCad_cpc = Value
        End Set
    End Property

    Public Overridable Property DataCad_cpc() As Date
        Get
            Return _DataCad_cpc
        End Get
        Set(ByVal Value As Date)
            _DataCad_cpc = Value
        End Set
    End Property


#End Region

#Region "Public ColumnNames"

    Private _ColumnNames As _ComissaoParcelasCalculo.ComissaoParcelasCalculoColumnNames

    Public Function ColumnNames() As _ComissaoParcelasCalculo.ComissaoParcelasCalculoColumnNames
        ' Created on the first call only, and later calls return the same instance.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ComissaoParcelasCalculo.ComissaoParcelasCalculoColumnNames
        End If

        Return _ColumnNames
    End Function

#End Region

End Class
