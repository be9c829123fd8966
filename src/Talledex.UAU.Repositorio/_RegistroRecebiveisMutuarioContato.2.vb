' Holds one record's values as an Info-derived object exposed to COM through an AutoDual class
' interface. It is filled either through the parameterless constructor and property sets, or
' through the eight-argument constructor. All fields are plain, Protected types, so reads never
' throw and unset members return their defaults. ColumnNames reuses a single lazily built
' column-name object per instance.
Imports Talledex.UAU.DAL

'''TABLE: (V_REGRECEBIVEISMUTUARIOCONTATO)
''' <summary> Class Info for V_REGRECEBIVEISMUTUARIOCONTATO </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class RegistroRecebiveisMutuarioContatoInfo
    Inherits Info
#Region " Constructors "
    ''' <summary>
    ''' Leaves Num_rrmc and CodPes_rrmc at 0, DataCad_rrmc at DateTime.MinValue, and all strings as
    ''' Nothing.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Argument order is specific to this class: TipoOperacao_rrmc comes second, right after
    ''' Num_rrmc. Assignment goes through the Overridable properties, so derived setter overrides
    ''' run here.
    ''' </summary>
    Public Sub New(ByVal Num_rrmc As Int64, ByVal TipoOperacao_rrmc As String, ByVal DataCad_rrmc As DateTime, ByVal UserCad_rrmc As String, ByVal CodPes_rrmc As Int32, ByVal RefExtContato_rrmc As String, ByVal PayloadBody_rrmc As String, ByVal PayloadResponse_rrmc As String)
        Me.Num_rrmc = Num_rrmc
        Me.TipoOperacao_rrmc = TipoOperacao_rrmc
        Me.DataCad_rrmc = DataCad_rrmc
        Me.UserCad_rrmc = UserCad_rrmc
        Me.CodPes_rrmc = CodPes_rrmc
        Me.RefExtContato_rrmc = RefExtContato_rrmc
        Me.PayloadBody_rrmc = PayloadBody_rrmc
        Me.PayloadResponse_rrmc = PayloadResponse_rrmc
    End Sub
#End Region
#Region "Properties"
    Protected _Num_rrmc As Int64
    Public Overridable Property Num_rrmc() As Int64
        Get
            Return Me._Num_rrmc
        End Get
        Set(ByVal Value As Int64)
            _Num_rrmc = Value
        End Set
    End Property


    Protected _TipoOperacao_rrmc As String
    Public Overridable Property TipoOperacao_rrmc() As String
        Get
            Return Me._TipoOperacao_rrmc
        End Get
        Set(ByVal Value As String)
            _TipoOperacao_rrmc = Value
        End Set
    End Property


    ''' <summary>
    ''' Plain DateTime; an unset value reads as DateTime.MinValue.
    ''' </summary>
    Protected _DataCad_rrmc As DateTime
    Public Overridable Property DataCad_rrmc() As DateTime
        Get
            Return Me._DataCad_rrmc
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_rrmc = Value
        End Set
    End Property


    Protected _UserCad_rrmc As String
    Public Overridable Property UserCad_rrmc() As String
        Get
            Return Me._UserCad_rrmc
        End Get
        Set(ByVal Value As String)
            _UserCad_rrmc = Value
        End Set
    End Property


    ''' <summary>
    ''' Plain Int32; an unset value reads 0.
    ''' </summary>
    Protected _CodPes_rrmc As Int32
    Public Overridable Property CodPes_rrmc() As Int32
        Get
            Return Me._CodPes_rrmc
        End Get
        Set(ByVal Value As Int32)
            _CodPes_rrmc = Value
        End Set
    End Property

    Protected _RefExtContato_rrmc As String
    Public Overridable Property RefExtContato_rrmc() As String
        Get
            Return Me._RefExtContato_rrmc
        End Get
        Set(ByVal Value As String)
            _RefExtContato_rrmc = Value
        End Set
    End Property

    Protected _PayloadBody_rrmc As String
    Public Overridable Property PayloadBody_rrmc() As String
        Get
            Return Me._PayloadBody_rrmc
        End Get
        Set(ByVal Value As String)
            _PayloadBody_rrmc = Value
        End Set
    End Property


    Protected _PayloadResponse_rrmc As String
    Public Overridable Property PayloadResponse_rrmc() As String
        Get
            Return Me._PayloadResponse_rrmc
        End Get
        Set(ByVal Value As String)
            _PayloadResponse_rrmc = Value
        End Set
    End Property

#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Per-instance cache for ColumnNames, empty until first use.
    ''' </summary>
    Private _columnNames As _RegistroRecebiveisMutuarioContato.RegistroRecebiveisMutuarioContatoColumnNames
    Public Function ColumnNames() As _RegistroRecebiveisMutuarioContato.RegistroRecebiveisMutuarioContatoColumnNames
        ' The first call creates the object; later calls return that same reference for this
        ' instance.
        If _columnNames Is Nothing Then
            _columnNames = New _RegistroRecebiveisMutuarioContato.RegistroRecebiveisMutuarioContatoColumnNames()
        End If
        Return _columnNames
    End Function
#End Region
End Class
