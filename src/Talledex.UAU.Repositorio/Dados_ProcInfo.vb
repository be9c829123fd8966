' Holds nineteen values of one record, in private fields behind Overridable pass-through
' properties. Only Empresa_proc and Num_Proc are plain value types, and six fields are strings.
' The other eleven are Nullable yet exposed as plain types, so each of their getters throws
' InvalidOperationException until its setter has run. Building with the nineteen-argument
' constructor fills every field, which makes all properties readable. The parameterless
' constructor leaves those eleven empty. ColumnNames lazily creates and then reuses a single
' helper per instance.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._Dados_Proc

''' <summary>
''' AutoDual builds a dual COM interface from these public members, so their set and order matter to
''' early-bound COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class Dados_ProcInfo
    Inherits Info

#Region "Declarations"
    ''' <summary>
    ''' Empresa_proc and Num_Proc are the only non-string fields that are not Nullable, so they read
    ''' as 0 when unset instead of throwing.
    ''' </summary>
    Private _Empresa_proc As Int16
    Private _Num_Proc As Integer
    Private _Obra_Proc As String
    Private _User_Proc As String
    ''' <summary>
    ''' From here on, the numeric and date fields are Nullable. Each stays empty until its property
    ''' is set.
    ''' </summary>
    Private _CodForn_Proc As Nullable(Of Integer)
    ''' <summary>
    ''' A Nullable date. Reading it when empty throws rather than producing DateTime.MinValue.
    ''' </summary>
    Private _Data_Proc As Nullable(Of DateTime)
    Private _NumCot_Proc As Nullable(Of Integer)
    Private _TipoDoc_Proc As Nullable(Of Byte)
    Private _IntExt_Proc As String
    Private _ObrFiscal_Proc As String
    Private _Contato_Proc As String
    Private _CodMed_Proc As Nullable(Of Integer)
    Private _EmpPaga_Proc As Nullable(Of Integer)
    Private _EmpFatura_Proc As Nullable(Of Integer)
    Private _Contrato_Proc As Nullable(Of Integer)
    Private _OrdemCompra_Proc As Nullable(Of Integer)
    Private _CategProc_proc As String
    Private _Anexos_proc As Nullable(Of Byte)
    Private _NumEnt_Proc As Nullable(Of Integer)

#End Region

#Region "Properties"

    Public Overridable Property Empresa_proc() As Int16
        Get
            Empresa_proc = Me._Empresa_proc
        End Get
        Set(ByVal Value As Int16)
            Me._Empresa_proc = Value
        End Set
    End Property

    Public Overridable Property Num_Proc() As Integer
        Get
            Num_Proc = Me._Num_Proc
        End Get
        Set(ByVal Value As Integer)
            Me._Num_Proc = Value
        End Set
    End Property

    Public Overridable Property Obra_Proc() As String
        Get
            Obra_Proc = Me._Obra_Proc
        End Get
        Set(ByVal Value As String)
            Me._Obra_Proc = Value
        End Set
    End Property

    Public Overridable Property User_Proc() As String
        Get
            User_Proc = Me._User_Proc
        End Get
        Set(ByVal Value As String)
            Me._User_Proc = Value
        End Set
    End Property

    Public Overridable Property CodForn_Proc() As Integer
        Get
            ' Unwraps with .Value, so reading CodForn_Proc before it has been set throws.
            CodForn_Proc = Me._CodForn_Proc.Value
        End Get
        Set(ByVal Value As Integer)
            Me._CodForn_Proc = Value
        End Set
    End Property

    Public Overridable Property Data_Proc() As DateTime
        Get
            ' Throws on an empty date. After a set, the stored DateTime is returned as given.
            Data_Proc = Me._Data_Proc.Value
        End Get
        Set(ByVal Value As DateTime)
            Me._Data_Proc = Value
        End Set
    End Property

    Public Overridable Property NumCot_Proc() As Integer
        Get
            NumCot_Proc = Me._NumCot_Proc.Value
        End Get
        Set(ByVal Value As Integer)
            Me._NumCot_Proc = Value
        End Set
    End Property

    Public Overridable Property TipoDoc_Proc() As Byte
        Get
            TipoDoc_Proc = Me._TipoDoc_Proc.Value
        End Get
        Set(ByVal Value As Byte)
            Me._TipoDoc_Proc = Value
        End Set
    End Property

    Public Overridable Property IntExt_Proc() As String
        Get
            ' A plain String read: it returns Nothing when unset and never throws.
            IntExt_Proc = Me._IntExt_Proc
        End Get
        Set(ByVal Value As String)
            Me._IntExt_Proc = Value
        End Set
    End Property

    Public Overridable Property ObrFiscal_Proc() As String
        Get
            ObrFiscal_Proc = Me._ObrFiscal_Proc
        End Get
        Set(ByVal Value As String)
            Me._ObrFiscal_Proc = Value
        End Set
    End Property

    Public Overridable Property Contato_Proc() As String
        Get
            Contato_Proc = Me._Contato_Proc
        End Get
        Set(ByVal Value As String)
            Me._Contato_Proc = Value
        End Set
    End Property

    Public Overridable Property CodMed_Proc() As Integer
        Get
            CodMed_Proc = Me._CodMed_Proc.Value
        End Get
        Set(ByVal Value As Integer)
            Me._CodMed_Proc = Value
        End Set
    End Property

    Public Overridable Property EmpPaga_Proc() As Integer
        Get
            EmpPaga_Proc = Me._EmpPaga_Proc.Value
        End Get
        Set(ByVal Value As Integer)
            Me._EmpPaga_Proc = Value
        End Set
    End Property

    Public Overridable Property EmpFatura_Proc() As Integer
        Get
            EmpFatura_Proc = Me._EmpFatura_Proc.Value
        End Get
        Set(ByVal Value As Integer)
            Me._EmpFatura_Proc = Value
        End Set
    End Property

    Public Overridable Property Contrato_Proc() As Integer
        Get
            Contrato_Proc = Me._Contrato_Proc.Value
        End Get
        Set(ByVal Value As Integer)
            Me._Contrato_Proc = Value
        End Set
    End Property

    Public Overridable Property OrdemCompra_Proc() As Integer
        Get
            OrdemCompra_Proc = Me._OrdemCompra_Proc.Value
        End Get
        Set(ByVal Value As Integer)
            Me._OrdemCompra_Proc = Value
        End Set
    End Property

    Public Overridable Property CategProc_proc() As String
        Get
            CategProc_proc = Me._CategProc_proc
        End Get
        Set(ByVal Value As String)
            Me._CategProc_proc = Value
        End Set
    End Property

    Public Overridable Property Anexos_proc() As Byte
        Get
            ' Byte unwrap. It throws when empty, and any set from 0 to 255 makes it present.
            Anexos_proc = Me._Anexos_proc.Value
        End Get
        Set(ByVal Value As Byte)
            Me._Anexos_proc = Value
        End Set
    End Property

    Public Overridable Property NumEnt_Proc() As Integer
        Get
            ' The last Nullable getter, with the same rule: it is readable only after NumEnt_Proc
            ' has been assigned.
            NumEnt_Proc = Me._NumEnt_Proc.Value
        End Get
        Set(ByVal Value As Integer)
            Me._NumEnt_Proc = Value
        End Set
    End Property


#End Region

#Region "Constructors"
    ''' <summary>
    ''' Leaves the two Int16 and Integer keys at 0, all strings Nothing, and the eleven Nullable
    ''' fields empty.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Plain-typed arguments mean every Nullable field ends up present. For example, passing 0 for
    ''' Contrato_Proc stores a readable 0, not an empty value.
    ''' </summary>
    Public Sub New(ByVal Empresa_proc As Int16, ByVal Num_Proc As Integer, ByVal Obra_Proc As String, ByVal User_Proc As String, ByVal CodForn_Proc As Integer, ByVal Data_Proc As DateTime, ByVal NumCot_Proc As Integer, ByVal TipoDoc_Proc As Byte, ByVal IntExt_Proc As String, ByVal ObrFiscal_Proc As String, ByVal Contato_Proc As String, ByVal CodMed_Proc As Integer, ByVal EmpPaga_Proc As Integer, ByVal EmpFatura_Proc As Integer, ByVal Contrato_Proc As Integer, ByVal OrdemCompra_Proc As Integer, ByVal CategProc_proc As String, ByVal Anexos_proc As Byte, ByVal NumEnt_Proc As Integer)
        ' Assignments run through the Overridable properties, so a subclass's setter overrides
        ' apply during construction.
        Me.Empresa_proc = Empresa_proc
        Me.Num_Proc = Num_Proc
        Me.Obra_Proc = Obra_Proc
        Me.User_Proc = User_Proc
        Me.CodForn_Proc = CodForn_Proc
        Me.Data_Proc = Data_Proc
        Me.NumCot_Proc = NumCot_Proc
        Me.TipoDoc_Proc = TipoDoc_Proc
        Me.IntExt_Proc = IntExt_Proc
        Me.ObrFiscal_Proc = ObrFiscal_Proc
        Me.Contato_Proc = Contato_Proc
        Me.CodMed_Proc = CodMed_Proc
        Me.EmpPaga_Proc = EmpPaga_Proc
        Me.EmpFatura_Proc = EmpFatura_Proc
        Me.Contrato_Proc = Contrato_Proc
        Me.OrdemCompra_Proc = OrdemCompra_Proc
        Me.CategProc_proc = CategProc_proc
        Me.Anexos_proc = Anexos_proc
        Me.NumEnt_Proc = NumEnt_Proc
    End Sub

#End Region


#Region "ColumnNames"
    ''' <summary>
    ''' Holds the cached helper. It is Nothing until ColumnNames is first called.
    ''' </summary>
    Private _columnNames As _Dados_Proc.Dados_ProcColumnNames
    Public Function ColumnNames() As Dados_ProcColumnNames
        ' The first call creates the helper, and later calls on the same instance return it
        ' unchanged.
        If (_columnNames Is Nothing) Then
            _columnNames = New Dados_ProcColumnNames
        End If
        Return _columnNames
    End Function

#End Region

End Class
