''' <summary>
''' Holds four values in Protected fields behind overridable properties, set one by one after New()
''' or together through the full constructor. None is Nullable, so a fresh instance reads 0 and
''' DateTime.MinValue instead of failing. ColumnNames caches one
''' _NotasFiscaisAprovadas.NotasFiscaisAprovadasColumnNames per instance, and AutoDual exposes the
''' members to COM as a dual interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class NotasFiscaisAprovadasInfo
Inherits Talledex.UAU.DAL.Info

#Region " Variáveis Locais "

    ''' <summary>
    ''' Protected, so subclasses can bypass the properties; Quantidade_nfa is a whole-number Int32.
    ''' </summary>
    Protected _Num_nfa As Int32
    Protected _Empresa_nfa As Int16
    Protected _Data_nfa As Date
    Protected _Quantidade_nfa As Int32

#End Region

#Region " Construtores "

    ''' <summary>
    ''' All four fields stay at their defaults until set.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New( _
            ByVal Num_nfa As Int32, _
            ByVal Empresa_nfa As Int16, _
            ByVal Data_nfa As Date, _
            ByVal Quantidade_nfa As Int32 _
    )
        MyBase.New()
        ' Assigns through the Overridable properties, so derived overrides run during
        ' construction.
        Me.Num_nfa = Num_nfa
        Me.Empresa_nfa = Empresa_nfa
        Me.Data_nfa = Data_nfa
        Me.Quantidade_nfa = Quantidade_nfa
    End Sub

#End Region

#Region " Propriedades "

    Public Overridable Property Num_nfa() As Int32
        Get
            Return _Num_nfa
        End Get
        Set(ByVal Value As Int32)
            _Num_nfa = Value
        End Set
    End Property

    Public Overridable Property Empresa_nfa() As Int16
        Get
            Return _Empresa_nfa
        End Get
        Set(ByVal Value As Int16)
            _Empresa_nfa = Value
        End Set
    End Property

    Public Overridable Property Data_nfa() As Date
        Get
            Return _Data_nfa
        End Get
        Set(ByVal Value As Date)
            _Data_nfa = Value
        End Set
    End Property

    Public Overridable Property Quantidade_nfa() As Int32
        Get
            Return _Quantidade_nfa
        End Get
        Set(ByVal Value As Int32)
            _Quantidade_nfa = Value
        End Set
    End Property

#End Region

#Region " Classes Internas "

    Private _ColumnNames As _NotasFiscaisAprovadas.NotasFiscaisAprovadasColumnNames

    ''' <summary>
    ''' Lazily creates and then reuses one column-name object for this instance.
    ''' </summary>
    Public Function ColumnNames() As _NotasFiscaisAprovadas.NotasFiscaisAprovadasColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _NotasFiscaisAprovadas.NotasFiscaisAprovadasColumnNames
        End If
        Return _ColumnNames
    End Function

#End Region

End Class
