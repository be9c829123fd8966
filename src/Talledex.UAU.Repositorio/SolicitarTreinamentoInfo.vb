' Holds one _SolTre record as an Info-derived set of Private fields behind Overridable properties,
' exposed to COM through a generated dual interface. Most value-typed fields are nullable while
' their properties expose plain Int32, DateTime or Byte, so each such property throws on read
' until it has been assigned and can't be set back to Nothing. A record comes either from the
' empty constructor, with strings and nullable fields empty, or from the 25-argument constructor,
' which assigns every field and leaves none of the nullable ones empty. ColumnNames supplies one
' cached column-names object per instance.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SolicitarTreinamentoInfo

    Inherits Info

#Region "Variaveis Locais"

    ''' <summary>
    ''' _Emp_SolTre and _Num_SolTre are the only value-typed fields here that are not nullable, so
    ''' they read as 0 after the empty constructor instead of throwing.
    ''' </summary>
    Private _Emp_SolTre As Int16 

    Private _Num_SolTre As Int32 

    Private _Solicitante_SolTre As String 

    ''' <summary>
    ''' Nullable(Of Int32) behind an Int32 property: it is Nothing until assigned, and
    ''' NumTipTre_SolTre throws InvalidOperationException if read in that state.
    ''' </summary>
    Private _NumTipTre_SolTre As System.Nullable(Of Int32)

    Private _Local_SolTre As String 

    ''' <summary>
    ''' Every DateTime field in this class is nullable, including _DtCad_SolTre and _DtAlt_SolTre,
    ''' so none of them reads as DateTime.MinValue after the empty constructor; each read throws
    ''' until assigned.
    ''' </summary>
    Private _DtInicio_SolTre As System.Nullable(Of DateTime)

    Private _DtFim_SolTre As System.Nullable(Of DateTime)

    ''' <summary>
    ''' CargaHor_SolTre is held as text, so no numeric range or format is enforced on it.
    ''' </summary>
    Private _CargaHor_SolTre As String 

    Private _Assunto_SolTre As String 

    Private _Justificativa_SolTre As String 

    Private _UsrCad_SolTre As String 

    Private _DtCad_SolTre As System.Nullable(Of DateTime)

    Private _UsrAlt_SolTre As String 

    Private _DtAlt_SolTre As System.Nullable(Of DateTime)

    Private _Eficacia_SolTre As System.Nullable(Of Byte)

    Private _Status_SolTre As System.Nullable(Of Byte)

    Private _Aprovacao_SolTre As String 

    Private _RespAprovar_SolTre As String 

    Private _DtAprovar_SolTre As System.Nullable(Of DateTime)

    Private _ProcedeAprovar_SolTre As System.Nullable(Of Byte)

    Private _ObsAprovar_SolTre As String 

    Private _UsrRespAprovar_SolTre As String 

    Private _CodSol_SolTre As System.Nullable(Of Int32)

    Private _Anexos_SolTre As System.Nullable(Of Byte)

    Private _Obra_SolTre As String 


#End Region

#Region "Construtores"

    ''' <summary>
    ''' Leaves Emp and Num at 0, every string at Nothing and all eleven nullable fields at Nothing,
    ''' so only the non-nullable and string properties can be read before assignment.
    ''' </summary>
    Public Sub New()
        'Construtor vazio
    End Sub

    ''' <summary>
    ''' All nullable fields receive plain values here. For example, Eficacia_SolTre = 0 gives a
    ''' field holding 0 that reads back as 0. A caller with no value for such a field has to use the
    ''' empty constructor and skip that property.
    ''' </summary>
    Public Sub New( _ 
    ByVal Emp_SolTre As Int16 , _ 
    ByVal Num_SolTre As Int32 , _ 
    ByVal Solicitante_SolTre As String , _ 
    ByVal NumTipTre_SolTre As Int32 , _ 
    ByVal Local_SolTre As String , _ 
    ByVal DtInicio_SolTre As DateTime , _ 
    ByVal DtFim_SolTre As DateTime , _ 
    ByVal CargaHor_SolTre As String , _ 
    ByVal Assunto_SolTre As String , _ 
    ByVal Justificativa_SolTre As String , _ 
    ByVal UsrCad_SolTre As String , _ 
    ByVal DtCad_SolTre As DateTime , _ 
    ByVal UsrAlt_SolTre As String , _ 
    ByVal DtAlt_SolTre As DateTime , _ 
    ByVal Eficacia_SolTre As Byte , _ 
    ByVal Status_SolTre As Byte , _ 
    ByVal Aprovacao_SolTre As String , _ 
    ByVal RespAprovar_SolTre As String , _ 
    ByVal DtAprovar_SolTre As DateTime , _ 
    ByVal ProcedeAprovar_SolTre As Byte , _ 
    ByVal ObsAprovar_SolTre As String , _ 
    ByVal UsrRespAprovar_SolTre As String , _ 
    ByVal CodSol_SolTre As Int32 , _ 
    ByVal Anexos_SolTre As Byte , _ 
    ByVal Obra_SolTre As String)

    ' Me. is needed because every parameter shares its property's name; assignments run through
    ' the Overridable setters in declaration order.
    Me.Emp_SolTre = Emp_SolTre
    Me.Num_SolTre = Num_SolTre
    Me.Solicitante_SolTre = Solicitante_SolTre
    Me.NumTipTre_SolTre = NumTipTre_SolTre
    Me.Local_SolTre = Local_SolTre
    Me.DtInicio_SolTre = DtInicio_SolTre
    Me.DtFim_SolTre = DtFim_SolTre
    Me.CargaHor_SolTre = CargaHor_SolTre
    Me.Assunto_SolTre = Assunto_SolTre
    Me.Justificativa_SolTre = Justificativa_SolTre
    Me.UsrCad_SolTre = UsrCad_SolTre
    Me.DtCad_SolTre = DtCad_SolTre
    Me.UsrAlt_SolTre = UsrAlt_SolTre
    Me.DtAlt_SolTre = DtAlt_SolTre
    Me.Eficacia_SolTre = Eficacia_SolTre
    Me.Status_SolTre = Status_SolTre
    Me.Aprovacao_SolTre = Aprovacao_SolTre
    Me.RespAprovar_SolTre = RespAprovar_SolTre
    Me.DtAprovar_SolTre = DtAprovar_SolTre
    Me.ProcedeAprovar_SolTre = ProcedeAprovar_SolTre
    Me.ObsAprovar_SolTre = ObsAprovar_SolTre
    Me.UsrRespAprovar_SolTre = UsrRespAprovar_SolTre
    Me.CodSol_SolTre = CodSol_SolTre
    Me.Anexos_SolTre = Anexos_SolTre
    Me.Obra_SolTre = Obra_SolTre

    End Sub

#End Region

#Region "Propriedades"

    Public Overridable Property Emp_SolTre() As Int16  
        Get
            Return _Emp_SolTre
        End Get
        Set(ByVal Value As Int16 )
            _Emp_SolTre = Value
        End Set
    End Property

    Public Overridable Property Num_SolTre() As Int32  
        Get
            Return _Num_SolTre
        End Get
        Set(ByVal Value As Int32 )
            _Num_SolTre = Value
        End Set
    End Property

    Public Overridable Property Solicitante_SolTre() As String  
        Get
            Return _Solicitante_SolTre
        End Get
        Set(ByVal Value As String )
            _Solicitante_SolTre = Value
        End Set
    End Property

    ''' <summary>
    ''' Get narrows the nullable field to Int32, so it throws while the field is Nothing; Set wraps
    ''' the value and never clears it.
    ''' </summary>
    Public Overridable Property NumTipTre_SolTre() As Int32
        Get
            Return _NumTipTre_SolTre
        End Get
        Set(ByVal Value As Int32)
            _NumTipTre_SolTre = Value
        End Set
    End Property

    Public Overridable Property Local_SolTre() As String  
        Get
            Return _Local_SolTre
        End Get
        Set(ByVal Value As String )
            _Local_SolTre = Value
        End Set
    End Property

    ''' <summary>
    ''' DtInicio_SolTre and DtFim_SolTre are set independently; no relation between them is checked
    ''' here.
    ''' </summary>
    Public Overridable Property DtInicio_SolTre() As DateTime
        Get
            Return _DtInicio_SolTre
        End Get
        Set(ByVal Value As DateTime)
            _DtInicio_SolTre = Value
        End Set
    End Property

    Public Overridable Property DtFim_SolTre() As DateTime
        Get
            Return _DtFim_SolTre
        End Get
        Set(ByVal Value As DateTime)
            _DtFim_SolTre = Value
        End Set
    End Property

    Public Overridable Property CargaHor_SolTre() As String  
        Get
            Return _CargaHor_SolTre
        End Get
        Set(ByVal Value As String )
            _CargaHor_SolTre = Value
        End Set
    End Property

    Public Overridable Property Assunto_SolTre() As String  
        Get
            Return _Assunto_SolTre
        End Get
        Set(ByVal Value As String )
            _Assunto_SolTre = Value
        End Set
    End Property

    Public Overridable Property Justificativa_SolTre() As String  
        Get
            Return _Justificativa_SolTre
        End Get
        Set(ByVal Value As String )
            _Justificativa_SolTre = Value
        End Set
    End Property

    Public Overridable Property UsrCad_SolTre() As String  
        Get
            Return _UsrCad_SolTre
        End Get
        Set(ByVal Value As String )
            _UsrCad_SolTre = Value
        End Set
    End Property

    ''' <summary>
    ''' Same nullable-to-DateTime conversion as the other date properties: a read before assignment
    ''' throws.
    ''' </summary>
    Public Overridable Property DtCad_SolTre() As DateTime
        Get
            Return _DtCad_SolTre
        End Get
        Set(ByVal Value As DateTime)
            _DtCad_SolTre = Value
        End Set
    End Property

    Public Overridable Property UsrAlt_SolTre() As String  
        Get
            Return _UsrAlt_SolTre
        End Get
        Set(ByVal Value As String )
            _UsrAlt_SolTre = Value
        End Set
    End Property

    Public Overridable Property DtAlt_SolTre() As DateTime
        Get
            Return _DtAlt_SolTre
        End Get
        Set(ByVal Value As DateTime)
            _DtAlt_SolTre = Value
        End Set
    End Property

    ''' <summary>
    ''' Eficacia_SolTre, Status_SolTre and ProcedeAprovar_SolTre expose Byte over Nullable(Of Byte),
    ''' so 0 and unset differ: 0 reads back as 0, while unset throws.
    ''' </summary>
    Public Overridable Property Eficacia_SolTre() As Byte
        Get
            Return _Eficacia_SolTre
        End Get
        Set(ByVal Value As Byte)
            _Eficacia_SolTre = Value
        End Set
    End Property

    Public Overridable Property Status_SolTre() As Byte
        Get
            Return _Status_SolTre
        End Get
        Set(ByVal Value As Byte)
            _Status_SolTre = Value
        End Set
    End Property

    Public Overridable Property Aprovacao_SolTre() As String  
        Get
            Return _Aprovacao_SolTre
        End Get
        Set(ByVal Value As String )
            _Aprovacao_SolTre = Value
        End Set
    End Property

    Public Overridable Property RespAprovar_SolTre() As String  
        Get
            Return _RespAprovar_SolTre
        End Get
        Set(ByVal Value As String )
            _RespAprovar_SolTre = Value
        End Set
    End Property

    Public Overridable Property DtAprovar_SolTre() As DateTime
        Get
            Return _DtAprovar_SolTre
        End Get
        Set(ByVal Value As DateTime)
            _DtAprovar_SolTre = Value
        End Set
    End Property

    Public Overridable Property ProcedeAprovar_SolTre() As Byte
        Get
            Return _ProcedeAprovar_SolTre
        End Get
        Set(ByVal Value As Byte)
            _ProcedeAprovar_SolTre = Value
        End Set
    End Property

    Public Overridable Property ObsAprovar_SolTre() As String  
        Get
            Return _ObsAprovar_SolTre
        End Get
        Set(ByVal Value As String )
            _ObsAprovar_SolTre = Value
        End Set
    End Property

    Public Overridable Property UsrRespAprovar_SolTre() As String  
        Get
            Return _UsrRespAprovar_SolTre
        End Get
        Set(ByVal Value As String )
            _UsrRespAprovar_SolTre = Value
        End Set
    End Property

    ''' <summary>
    ''' CodSol_SolTre and Anexos_SolTre follow the same pattern, exposing plain types over nullable
    ''' fields.
    ''' </summary>
    Public Overridable Property CodSol_SolTre() As Int32
        Get
            Return _CodSol_SolTre
        End Get
        Set(ByVal Value As Int32)
            _CodSol_SolTre = Value
        End Set
    End Property

    Public Overridable Property Anexos_SolTre() As Byte
        Get
            Return _Anexos_SolTre
        End Get
        Set(ByVal Value As Byte)
            _Anexos_SolTre = Value
        End Set
    End Property

    ''' <summary>
    ''' Obra_SolTre is both the last constructor argument and the last field, which keeps the
    ''' argument list in declaration order.
    ''' </summary>
    Public Overridable Property Obra_SolTre() As String  
        Get
            Return _Obra_SolTre
        End Get
        Set(ByVal Value As String )
            _Obra_SolTre = Value
        End Set
    End Property

#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' Stays Nothing until ColumnNames is first called; it is not part of the record's values and
    ''' neither constructor sets it.
    ''' </summary>
    Private _columnNames As _SolicitarTreinamento.SolicitarTreinamentoColumnNames
    ''' <summary>
    ''' The first call creates the object, and later calls return the same one.
    ''' </summary>
    Public Function ColumnNames() As _SolicitarTreinamento.SolicitarTreinamentoColumnNames
        If _columnNames Is Nothing Then _columnNames = New _SolicitarTreinamento.SolicitarTreinamentoColumnNames
        Return _columnNames
    End Function

#End Region

End Class
