' Holds the 23 columns of a record ending in _Rpg as a COM-visible Info subclass, set either
' property by property after New() or all together by the full constructor, which writes through
' the Overridable properties. Eleven fields are nullable and their getters read .Value, so reading
' one before it is assigned throws; the full constructor assigns all of them. ColumnNames returns
' a column-names object created on first request and then reused by that object.
Imports Talledex.UAU.DAL

''' <summary>
''' As in the other Info classes here, AutoDual exposes the public members as a dual COM interface
''' laid out in declaration order.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RecebePgtoInfo
    Inherits Info

''' <summary>
''' Dim at class level makes these fields Private. Subclasses can reach them only through the
''' properties, unlike the Protected fields of RecebePgtoDivInfo.
''' </summary>
Dim _Empresa_rpg As Int16 
Dim _NumReceb_Rpg As Integer 
Dim _Tipo_Rpg As String 
Dim _NumCont_Rpg As Int16 
''' <summary>
''' The nullable fields start with no value. Every setter takes a non-nullable type, so no property
''' can put a field back into the no-value state.
''' </summary>
Dim _BancoChq_Rpg As System.Nullable(Of Int16) 
Dim _AgenciaChq_Rpg As String 
Dim _ContaChq_Rpg As String 
Dim _ProrrogaChq_Rpg As System.Nullable(Of DateTime) 
Dim _Cheque_Rpg As String 
Dim _DataCad_Rpg As System.Nullable(Of DateTime) 
Dim _Valor_Rpg As System.Nullable(Of Double) 
Dim _DescTit_Rpg As String 
Dim _UserResp_Rpg As String 
Dim _User_Rpg As String 
''' <summary>
''' Status_Rpg is a Byte, so it holds only 0 to 255.
''' </summary>
Dim _Status_Rpg As System.Nullable(Of Byte) 
Dim _BancoDep_Rpg As System.Nullable(Of Int16) 
Dim _DataDep_Rpg As System.Nullable(Of DateTime) 
Dim _AgenciaDep_Rpg As String 
Dim _ContaDep_Rpg As String 
Dim _NumDep_Rpg As System.Nullable(Of Integer) 
Dim _DataDev_Rpg As System.Nullable(Of DateTime) 
Dim _Cliente_Rpg As System.Nullable(Of Integer) 
Dim _DataConciliacao_Rpg As System.Nullable(Of DateTime) 

    ''' <summary>
    ''' After this constructor the eleven nullable columns have no value and their getters throw.
    ''' The strings are Nothing and the non-nullable numbers are 0.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Takes all 23 columns positionally. Each nullable column arrives as a plain value, so a
    ''' caller without one must still pass something, and it is stored as present. For example,
    ''' passing DateTime.MinValue for DataDev_Rpg makes DataDev_Rpg return DateTime.MinValue instead
    ''' of throwing.
    ''' </summary>
    Public Sub New(ByVal Empresa_rpg As Int16, ByVal NumReceb_Rpg As Integer, ByVal Tipo_Rpg As String, ByVal NumCont_Rpg As Int16, ByVal BancoChq_Rpg As Int16, ByVal AgenciaChq_Rpg As String, ByVal ContaChq_Rpg As String, ByVal ProrrogaChq_Rpg As DateTime, ByVal Cheque_Rpg As String, ByVal DataCad_Rpg As DateTime, ByVal Valor_Rpg As Double, ByVal DescTit_Rpg As String, ByVal UserResp_Rpg As String, ByVal User_Rpg As String, ByVal Status_Rpg As Byte, ByVal BancoDep_Rpg As Int16, ByVal DataDep_Rpg As DateTime, ByVal AgenciaDep_Rpg As String, ByVal ContaDep_Rpg As String, ByVal NumDep_Rpg As Integer, ByVal DataDev_Rpg As DateTime, ByVal Cliente_Rpg As Integer, ByVal DataConciliacao_Rpg As DateTime)
        ' The parameter differs from the property only in case. VB is case-insensitive, so the Me.
        ' prefix is what makes this assign the property rather than the parameter itself.
        Me.Empresa_rpg = Empresa_rpg
        Me.NumReceb_Rpg = NumReceb_Rpg
        Me.Tipo_Rpg = Tipo_Rpg
        Me.NumCont_Rpg = NumCont_Rpg
        Me.BancoChq_Rpg = BancoChq_Rpg
        Me.AgenciaChq_Rpg = AgenciaChq_Rpg
        Me.ContaChq_Rpg = ContaChq_Rpg
        Me.ProrrogaChq_Rpg = ProrrogaChq_Rpg
        Me.Cheque_Rpg = Cheque_Rpg
        Me.DataCad_Rpg = DataCad_Rpg
        Me.Valor_Rpg = Valor_Rpg
        Me.DescTit_Rpg = DescTit_Rpg
        Me.UserResp_Rpg = UserResp_Rpg
        Me.User_Rpg = User_Rpg
        Me.Status_Rpg = Status_Rpg
        Me.BancoDep_Rpg = BancoDep_Rpg
        Me.DataDep_Rpg = DataDep_Rpg
        Me.AgenciaDep_Rpg = AgenciaDep_Rpg
        Me.ContaDep_Rpg = ContaDep_Rpg
        Me.NumDep_Rpg = NumDep_Rpg
        Me.DataDev_Rpg = DataDev_Rpg
        Me.Cliente_Rpg = Cliente_Rpg
        Me.DataConciliacao_Rpg = DataConciliacao_Rpg
    End Sub

    Public Overridable Property Empresa_rpg() As Int16
        Get
            Return _Empresa_rpg
        End Get
        Set(ByVal value As Int16)
            _Empresa_rpg = value
        End Set
    End Property
    Public Overridable Property NumReceb_Rpg() As Integer
        Get
            Return _NumReceb_Rpg
        End Get
        Set(ByVal value As Integer)
            _NumReceb_Rpg = value
        End Set
    End Property
    Public Overridable Property Tipo_Rpg() As String
        Get
            Return _Tipo_Rpg
        End Get
        Set(ByVal value As String)
            _Tipo_Rpg = value
        End Set
    End Property
    Public Overridable Property NumCont_Rpg() As Int16
        Get
            Return _NumCont_Rpg
        End Get
        Set(ByVal value As Int16)
            _NumCont_Rpg = value
        End Set
    End Property
    ''' <summary>
    ''' Reads .Value, so it throws InvalidOperationException when BancoChq_Rpg was never set. Every
    ''' getter below that reads .Value behaves the same way.
    ''' </summary>
    Public Overridable Property BancoChq_Rpg() As Int16
        Get
            Return _BancoChq_Rpg.Value
        End Get
        Set(ByVal value As Int16)
            _BancoChq_Rpg = value
        End Set
    End Property
    Public Overridable Property AgenciaChq_Rpg() As String
        Get
            Return _AgenciaChq_Rpg
        End Get
        Set(ByVal value As String)
            _AgenciaChq_Rpg = value
        End Set
    End Property
    Public Overridable Property ContaChq_Rpg() As String
        Get
            Return _ContaChq_Rpg
        End Get
        Set(ByVal value As String)
            _ContaChq_Rpg = value
        End Set
    End Property
    Public Overridable Property ProrrogaChq_Rpg() As Date
        Get
            Return _ProrrogaChq_Rpg.Value
        End Get
        Set(ByVal value As Date)
            _ProrrogaChq_Rpg = value
        End Set
    End Property
    Public Overridable Property Cheque_Rpg() As String
        Get
            Return _Cheque_Rpg
        End Get
        Set(ByVal value As String)
            _Cheque_Rpg = value
        End Set
    End Property
    Public Overridable Property DataCad_Rpg() As Date
        Get
            Return _DataCad_Rpg.Value
        End Get
        Set(ByVal value As Date)
            _DataCad_Rpg = value
        End Set
    End Property
    ''' <summary>
    ''' Valor_Rpg is a Double, so amounts are binary floating point. For example, 0.1 + 0.2 stored
    ''' here reads back as 0.30000000000000004, not 0.3.
    ''' </summary>
    Public Overridable Property Valor_Rpg() As Double
        Get
            Return _Valor_Rpg.Value
        End Get
        Set(ByVal value As Double)
            _Valor_Rpg = value
        End Set
    End Property
    Public Overridable Property DescTit_Rpg() As String
        Get
            Return _DescTit_Rpg
        End Get
        Set(ByVal value As String)
            _DescTit_Rpg = value
        End Set
    End Property
    Public Overridable Property UserResp_Rpg() As String
        Get
            Return _UserResp_Rpg
        End Get
        Set(ByVal value As String)
            _UserResp_Rpg = value
        End Set
    End Property
    Public Overridable Property User_Rpg() As String
        Get
            Return _User_Rpg
        End Get
        Set(ByVal value As String)
            _User_Rpg = value
        End Set
    End Property
    Public Overridable Property Status_Rpg() As Byte
        Get
            Return _Status_Rpg.Value
        End Get
        Set(ByVal value As Byte)
            _Status_Rpg = value
        End Set
    End Property
    Public Overridable Property BancoDep_Rpg() As Int16
        Get
            Return _BancoDep_Rpg.Value
        End Get
        Set(ByVal value As Int16)
            _BancoDep_Rpg = value
        End Set
    End Property
    Public Overridable Property DataDep_Rpg() As Date
        Get
            Return _DataDep_Rpg.Value
        End Get
        Set(ByVal value As Date)
            _DataDep_Rpg = value
        End Set
    End Property
    Public Overridable Property AgenciaDep_Rpg() As String
        Get
            Return _AgenciaDep_Rpg
        End Get
        Set(ByVal value As String)
            _AgenciaDep_Rpg = value
        End Set
    End Property
    Public Overridable Property ContaDep_Rpg() As String
        Get
            Return _ContaDep_Rpg
        End Get
        Set(ByVal value As String)
            _ContaDep_Rpg = value
        End Set
    End Property
    Public Overridable Property NumDep_Rpg() As Integer
        Get
            Return _NumDep_Rpg.Value
        End Get
        Set(ByVal value As Integer)
            _NumDep_Rpg = value
        End Set
    End Property
    Public Overridable Property DataDev_Rpg() As Date
        Get
            Return _DataDev_Rpg.Value
        End Get
        Set(ByVal value As Date)
            _DataDev_Rpg = value
        End Set
    End Property
    Public Overridable Property Cliente_Rpg() As Integer
        Get
            Return _Cliente_Rpg.Value
        End Get
        Set(ByVal value As Integer)
            _Cliente_Rpg = value
        End Set
    End Property
    Public Overridable Property DataConciliacao_Rpg() As Date
        Get
            Return _DataConciliacao_Rpg.Value
        End Get
        Set(ByVal value As Date)
            _DataConciliacao_Rpg = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing until the first ColumnNames call, then kept for this object.
    ''' </summary>
    Private clw As _RecebePgto.RecebePgtoColumnNames

    ''' <summary>
    ''' Creates the column-names object once per instance and returns the cached one on every later
    ''' call.
    ''' </summary>
    Public Function ColumnNames() As _RecebePgto.RecebePgtoColumnNames
        If clw Is Nothing Then
            clw = New _RecebePgto.RecebePgtoColumnNames
        End If
        Return clw
    End Function

End Class
