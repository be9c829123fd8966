' Holds eight values as overridable properties with a dual class interface generated for COM, each
' backed by a plain, non-Nullable field. Every property can be read at any time, and an unassigned
' one reads as its type default: 0, 0.0, Nothing or 1/1/0001. Values come from the eight-argument
' constructor or from individual assignments after the empty one. ColumnNames hands each instance
' its own lazily created column-names object.
#Region " Imports "
Imports System
#End Region


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class ValIdxHistoricoInfo
    Inherits Talledex.UAU.DAL.Info

#Region " Constructors "
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns through the setters, so overrides in a derived class apply. No ordering between
    ''' DataIni_vih and DataFim_vih is enforced here.
    ''' </summary>
    Public Sub New(ByVal Num_vih As Short, ByVal Idx_vih As String, ByVal Valor_vih As Double, ByVal DataIni_vih As DateTime, ByVal DataFim_vih As DateTime, ByVal DataCad_vih As DateTime, ByVal UsrCad_vih As String, ByVal TipoCadastro_vih As Short)
        Me.Num_vih = Num_vih
        Me.Idx_vih = Idx_vih
        Me.Valor_vih = Valor_vih
        Me.DataIni_vih = DataIni_vih
        Me.DataFim_vih = DataFim_vih
        Me.DataCad_vih = DataCad_vih
        Me.UsrCad_vih = UsrCad_vih
        Me.TipoCadastro_vih = TipoCadastro_vih
    End Sub
#End Region

#Region " Public Properties "
    Private _Num_vih As Short
    Public Overridable Property Num_vih() As Short
        Get
            Return _Num_vih
        End Get
        Set(ByVal Value As Short)
            _Num_vih = Value
        End Set
    End Property

    Private _Idx_vih As String
    Public Overridable Property Idx_vih() As String
        Get
            Return _Idx_vih
        End Get
        Set(ByVal Value As String)
            _Idx_vih = Value
        End Set
    End Property

    ''' <summary>
    ''' Double stores Valor_vih in binary floating point, so a decimal such as 0.1 is held
    ''' approximately and comes back as the nearest Double.
    ''' </summary>
    Private _Valor_vih As Double
    Public Overridable Property Valor_vih() As Double
        Get
            Return _Valor_vih
        End Get
        Set(ByVal Value As Double)
            _Valor_vih = Value
        End Set
    End Property

    ''' <summary>
    ''' DataIni_vih and DataFim_vih default to 1/1/0001 when unset, which cannot be told apart from
    ''' an explicitly assigned minimum date.
    ''' </summary>
    Private _DataIni_vih As DateTime
    Public Overridable Property DataIni_vih() As DateTime
        Get
            Return _DataIni_vih
        End Get
        Set(ByVal Value As DateTime)
            _DataIni_vih = Value
        End Set
    End Property

    Private _DataFim_vih As DateTime
    Public Overridable Property DataFim_vih() As DateTime
        Get
            Return _DataFim_vih
        End Get
        Set(ByVal Value As DateTime)
            _DataFim_vih = Value
        End Set
    End Property

    Private _DataCad_vih As DateTime
    Public Overridable Property DataCad_vih() As DateTime
        Get
            Return _DataCad_vih
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_vih = Value
        End Set
    End Property

    Private _UsrCad_vih As String
    Public Overridable Property UsrCad_vih() As String
        Get
            Return _UsrCad_vih
        End Get
        Set(ByVal Value As String)
            _UsrCad_vih = Value
        End Set
    End Property

    ''' <summary>
    ''' TipoCadastro_vih is a Short like Num_vih; the only limit on it here is the range -32768 to
    ''' 32767.
    ''' </summary>
    Private _TipoCadastro_vih As Short
    Public Overridable Property TipoCadastro_vih() As Short
        Get
            Return _TipoCadastro_vih
        End Get
        Set(ByVal Value As Short)
            _TipoCadastro_vih = Value
        End Set
    End Property
#End Region

#Region " Public Methods "
    Public Function ColumnNames() As _ValIdxHistorico.ValIdxHistoricoColumnNames
        ' One column-names object per instance, built on the first call.
        Static columnNamesInstance As _ValIdxHistorico.ValIdxHistoricoColumnNames
        If columnNamesInstance Is Nothing Then
            columnNamesInstance = New _ValIdxHistorico.ValIdxHistoricoColumnNames()
        End If
        Return columnNamesInstance
    End Function
#End Region

End Class
