' Holds one record's values as an Info-derived object exposed to COM via an AutoDual class
' interface. It is filled either through the parameterless constructor and property sets, or in
' one call to the twelve-argument constructor. Every property here uses a plain, non-Nullable
' field, so any property can be read at any time and returns its type default when unset. Fields
' are Protected, letting derived classes change them without passing through the Overridable
' setters. ColumnNames builds its column-name object once per instance.
Imports Talledex.UAU.DAL

'''TABLE: (V_REGRECEBIVEISCONTRATO)
''' <summary> Class Info for V_REGRECEBIVEISCONTRATO </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class RegistroRecebiveisContratoInfo
    Inherits Info
#Region " Constructors "
    ''' <summary>
    ''' Defaults after this call: Num_rrc, Empresa_rrc and NumVenda_rrc are 0, DataCad_rrc is
    ''' DateTime.MinValue, and every string is Nothing.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties, so setter overrides in a derived class run
    ''' during construction; a string passed as Nothing stays Nothing.
    ''' </summary>
    Public Sub New(ByVal Num_rrc As Int64, ByVal RefExtEmpreendimento_rrc As String, ByVal RefExtContrato_rrc As String, ByVal DataCad_rrc As DateTime, ByVal UserCad_rrc As String, ByVal TipoOperacao_rrc As String, ByVal PayloadBody_rrc As String, ByVal PayloadResponse_rrc As String, ByVal PayloadBodyCompleto_rrc As String, ByVal Empresa_rrc As Int16, ByVal Obra_rrc As String, ByVal NumVenda_rrc As Int32)
        Me.Num_rrc = Num_rrc
        Me.RefExtEmpreendimento_rrc = RefExtEmpreendimento_rrc
        Me.RefExtContrato_rrc = RefExtContrato_rrc
        Me.DataCad_rrc = DataCad_rrc
        Me.UserCad_rrc = UserCad_rrc
        Me.TipoOperacao_rrc = TipoOperacao_rrc
        Me.PayloadBody_rrc = PayloadBody_rrc
        Me.PayloadResponse_rrc = PayloadResponse_rrc
        Me.PayloadBodyCompleto_rrc = PayloadBodyCompleto_rrc
        Me.Empresa_rrc = Empresa_rrc
        Me.Obra_rrc = Obra_rrc
        Me.NumVenda_rrc = NumVenda_rrc
    End Sub
#End Region
#Region "Properties"
    ''' <summary>
    ''' Held as Int64. An unset value reads 0, so 0 cannot be distinguished from an unassigned
    ''' number.
    ''' </summary>
    Protected _Num_rrc As Int64
    Public Overridable Property Num_rrc() As Int64
        Get
            Return Me._Num_rrc
        End Get
        Set(ByVal Value As Int64)
            _Num_rrc = Value
        End Set
    End Property


    Protected _RefExtEmpreendimento_rrc As String
    Public Overridable Property RefExtEmpreendimento_rrc() As String
        Get
            Return Me._RefExtEmpreendimento_rrc
        End Get
        Set(ByVal Value As String)
            _RefExtEmpreendimento_rrc = Value
        End Set
    End Property


    Protected _RefExtContrato_rrc As String
    Public Overridable Property RefExtContrato_rrc() As String
        Get
            Return Me._RefExtContrato_rrc
        End Get
        Set(ByVal Value As String)
            _RefExtContrato_rrc = Value
        End Set
    End Property


    ''' <summary>
    ''' Plain DateTime, not Nullable: an unset value reads as DateTime.MinValue instead of throwing,
    ''' so callers that need to detect a missing date must compare against that value.
    ''' </summary>
    Protected _DataCad_rrc As DateTime
    Public Overridable Property DataCad_rrc() As DateTime
        Get
            Return Me._DataCad_rrc
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_rrc = Value
        End Set
    End Property


    Protected _UserCad_rrc As String
    Public Overridable Property UserCad_rrc() As String
        Get
            Return Me._UserCad_rrc
        End Get
        Set(ByVal Value As String)
            _UserCad_rrc = Value
        End Set
    End Property


    Protected _TipoOperacao_rrc As String
    Public Overridable Property TipoOperacao_rrc() As String
        Get
            Return Me._TipoOperacao_rrc
        End Get
        Set(ByVal Value As String)
            _TipoOperacao_rrc = Value
        End Set
    End Property


    ''' <summary>
    ''' PayloadBody_rrc, PayloadResponse_rrc and PayloadBodyCompleto_rrc are independent strings;
    ''' nothing in this class keeps them consistent with one another or with TipoOperacao_rrc.
    ''' </summary>
    Protected _PayloadBody_rrc As String
    Public Overridable Property PayloadBody_rrc() As String
        Get
            Return Me._PayloadBody_rrc
        End Get
        Set(ByVal Value As String)
            _PayloadBody_rrc = Value
        End Set
    End Property


    Protected _PayloadResponse_rrc As String
    Public Overridable Property PayloadResponse_rrc() As String
        Get
            Return Me._PayloadResponse_rrc
        End Get
        Set(ByVal Value As String)
            _PayloadResponse_rrc = Value
        End Set
    End Property


    Protected _PayloadBodyCompleto_rrc As String
    Public Overridable Property PayloadBodyCompleto_rrc() As String
        Get
            Return Me._PayloadBodyCompleto_rrc
        End Get
        Set(ByVal Value As String)
            _PayloadBodyCompleto_rrc = Value
        End Set
    End Property


    Protected _Empresa_rrc As Int16
    Public Overridable Property Empresa_rrc() As Int16
        Get
            Return Me._Empresa_rrc
        End Get
        Set(ByVal Value As Int16)
            _Empresa_rrc = Value
        End Set
    End Property


    Protected _Obra_rrc As String
    Public Overridable Property Obra_rrc() As String
        Get
            Return Me._Obra_rrc
        End Get
        Set(ByVal Value As String)
            _Obra_rrc = Value
        End Set
    End Property


    Protected _NumVenda_rrc As Int32
    Public Overridable Property NumVenda_rrc() As Int32
        Get
            Return Me._NumVenda_rrc
        End Get
        Set(ByVal Value As Int32)
            _NumVenda_rrc = Value
        End Set
    End Property

#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Per-instance cache; stays Nothing until ColumnNames is first called.
    ''' </summary>
    Private _columnNames As _RegistroRecebiveisContrato.RegistroRecebiveisContratoColumnNames
    Public Function ColumnNames() As _RegistroRecebiveisContrato.RegistroRecebiveisContratoColumnNames
        ' Creates the column-name object on the first call and returns that same reference on
        ' every later call for this instance.
        If _columnNames Is Nothing Then
            _columnNames = New _RegistroRecebiveisContrato.RegistroRecebiveisContratoColumnNames()
        End If
        Return _columnNames
    End Function
#End Region
End Class
