' Holds one record's values as an Info-derived object exposed to COM through an AutoDual class
' interface. Callers populate it with the parameterless constructor and property sets, or in one
' step with the ten-argument constructor. All fields are plain, non-Nullable types held as
' Protected members, so every getter returns a default when unset, and derived classes can change
' state without passing through the Overridable setters. ColumnNames lazily creates and then
' reuses one column-name object per instance.
Imports Talledex.UAU.DAL

'''TABLE: (V_REGRECEBIVEISEMPREENDIMENTO)
''' <summary> Class Info for V_REGRECEBIVEISEMPREENDIMENTO </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class RegistroRecebiveisEmpreendimentoInfo
    Inherits Info
#Region " Constructors "
    ''' <summary>
    ''' Leaves Num_rre, Status_rre and NumMapaConfigEmp_rre at 0, DataCad_rre at DateTime.MinValue,
    ''' and every string as Nothing.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Values pass through the Overridable properties, so derived setter overrides run during
    ''' construction. Argument order puts TipoOperacao_rre after PayloadResponse_rre, which
    ''' positional callers must respect.
    ''' </summary>
    Public Sub New(ByVal Num_rre As Int64, ByVal RefExtEmpreendimento_rre As String, ByVal DataCad_rre As DateTime, ByVal UsrCad_rre As String, ByVal Status_rre As Byte, ByVal NumMapaConfigEmp_rre As Int64, ByVal PayloadBody_rre As String, ByVal PayloadResponse_rre As String, ByVal TipoOperacao_rre As String, ByVal PayloadBodyCompleto_rre As String)
        Me.Num_rre = Num_rre
        Me.RefExtEmpreendimento_rre = RefExtEmpreendimento_rre
        Me.DataCad_rre = DataCad_rre
        Me.UsrCad_rre = UsrCad_rre
        Me.Status_rre = Status_rre
        Me.NumMapaConfigEmp_rre = NumMapaConfigEmp_rre
        Me.PayloadBody_rre = PayloadBody_rre
        Me.PayloadResponse_rre = PayloadResponse_rre
        Me.TipoOperacao_rre = TipoOperacao_rre
        Me.PayloadBodyCompleto_rre = PayloadBodyCompleto_rre
    End Sub
#End Region
#Region "Properties"
    Protected _Num_rre As Int64
    Public Overridable Property Num_rre() As Int64
        Get
            Return Me._Num_rre
        End Get
        Set(ByVal Value As Int64)
            _Num_rre = Value
        End Set
    End Property


    Protected _RefExtEmpreendimento_rre As String
    Public Overridable Property RefExtEmpreendimento_rre() As String
        Get
            Return Me._RefExtEmpreendimento_rre
        End Get
        Set(ByVal Value As String)
            _RefExtEmpreendimento_rre = Value
        End Set
    End Property


    ''' <summary>
    ''' Plain DateTime: an unset value reads as DateTime.MinValue instead of throwing.
    ''' </summary>
    Protected _DataCad_rre As DateTime
    Public Overridable Property DataCad_rre() As DateTime
        Get
            Return Me._DataCad_rre
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_rre = Value
        End Set
    End Property


    Protected _UsrCad_rre As String
    Public Overridable Property UsrCad_rre() As String
        Get
            Return Me._UsrCad_rre
        End Get
        Set(ByVal Value As String)
            _UsrCad_rre = Value
        End Set
    End Property


    ''' <summary>
    ''' Plain Byte: an unset status reads 0, which cannot be distinguished from an assigned 0.
    ''' </summary>
    Protected _Status_rre As Byte
    Public Overridable Property Status_rre() As Byte
        Get
            Return Me._Status_rre
        End Get
        Set(ByVal Value As Byte)
            _Status_rre = Value
        End Set
    End Property


    ''' <summary>
    ''' Int64 like Num_rre; 0 when never assigned.
    ''' </summary>
    Protected _NumMapaConfigEmp_rre As Int64
    Public Overridable Property NumMapaConfigEmp_rre() As Int64
        Get
            Return Me._NumMapaConfigEmp_rre
        End Get
        Set(ByVal Value As Int64)
            _NumMapaConfigEmp_rre = Value
        End Set
    End Property


    ''' <summary>
    ''' PayloadBody_rre, PayloadResponse_rre and PayloadBodyCompleto_rre are independent strings
    ''' with no consistency enforced here.
    ''' </summary>
    Protected _PayloadBody_rre As String
    Public Overridable Property PayloadBody_rre() As String
        Get
            Return Me._PayloadBody_rre
        End Get
        Set(ByVal Value As String)
            _PayloadBody_rre = Value
        End Set
    End Property


    Protected _PayloadResponse_rre As String
    Public Overridable Property PayloadResponse_rre() As String
        Get
            Return Me._PayloadResponse_rre
        End Get
        Set(ByVal Value As String)
            _PayloadResponse_rre = Value
        End Set
    End Property


    Protected _TipoOperacao_rre As String
    Public Overridable Property TipoOperacao_rre() As String
        Get
            Return Me._TipoOperacao_rre
        End Get
        Set(ByVal Value As String)
            _TipoOperacao_rre = Value
        End Set
    End Property


    Protected _PayloadBodyCompleto_rre As String
    Public Overridable Property PayloadBodyCompleto_rre() As String
        Get
            Return Me._PayloadBodyCompleto_rre
        End Get
        Set(ByVal Value As String)
            _PayloadBodyCompleto_rre = Value
        End Set
    End Property

#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Per-instance cache; Nothing until ColumnNames is called.
    ''' </summary>
    Private _columnNames As _RegistroRecebiveisEmpreendimento.RegistroRecebiveisEmpreendimentoColumnNames
    Public Function ColumnNames() As _RegistroRecebiveisEmpreendimento.RegistroRecebiveisEmpreendimentoColumnNames
        ' Built on the first call only; subsequent calls on this instance return the same object.
        If _columnNames Is Nothing Then
            _columnNames = New _RegistroRecebiveisEmpreendimento.RegistroRecebiveisEmpreendimentoColumnNames()
        End If
        Return _columnNames
    End Function
#End Region
End Class
