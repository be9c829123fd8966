' Holds one ExtratoDevolucaoMaterial record as a property bag of twelve fields, each behind a
' plain Overridable property. It has an empty constructor and one that sets every property in
' field order. Data moves in through the constructor or the setters and out through the getters,
' with no checks or derived values. NumDev_edm is the only Nullable field, so it is the only
' property whose getter depends on a prior set. ColumnNames creates one
' ExtratoDevolucaoMaterialColumnNames object per instance on first use and reuses it.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports _ExtratoDevolucaoMaterial

''' <summary>
''' AutoDual makes COM generate a dual interface whose layout follows the public members.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ExtratoDevolucaoMaterialInfo
    Inherits Info

    #Region "Atributos"
    private _Num_edm As Int32
    private _CodForn_edm As Int32
    private _DataCad_edm As DateTime
    private _Valor_edm As Double
    ''' <summary>
    ''' Tipo_edm, and Anexos_edm below it, are Bytes limited to 0 to 255. No member here interprets
    ''' their values.
    ''' </summary>
    private _Tipo_edm As Byte
    ''' <summary>
    ''' Nullable(Of Int32) so the field can be empty. It is empty after New() and filled by the full
    ''' constructor.
    ''' </summary>
    private _NumDev_edm As Nullable(Of Int32)
    private _UsrCad_edm As String
    private _Anexos_edm As Byte
    private _EmailForn_edm As Boolean
    private _Cap_edm As String
    private _HistLanc_edm As String
    private _HistLancPago_edm As String

    #End Region ' Atributos

    ''' <summary>
    ''' Leaves NumDev_edm empty, so reading NumDev_edm before setting it throws.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' The NumDev_edm parameter is a plain Int32, so this constructor cannot produce an empty
    ''' NumDev_edm.
    ''' </summary>
    Public Sub New ( _
                    ByVal Num_edm As Int32, _
                    ByVal CodForn_edm As Int32, _
                    ByVal DataCad_edm As DateTime, _
                    ByVal Valor_edm As Double, _
                    ByVal Tipo_edm As Byte, _
                    ByVal NumDev_edm As Int32, _
                    ByVal UsrCad_edm As String, _
                    ByVal Anexos_edm As Byte, _
                    ByVal EmailForn_edm As Boolean, _
                    ByVal Cap_edm As String, _
                    ByVal HistLanc_edm As String, _
                    ByVal HistLancPago_edm As String _
                    )
        ' Each assignment goes through the Overridable property, so a derived setter runs during
        ' construction.
        Me.Num_edm = Num_edm
        Me.CodForn_edm = CodForn_edm
        Me.DataCad_edm = DataCad_edm
        Me.Valor_edm = Valor_edm
        Me.Tipo_edm = Tipo_edm
        Me.NumDev_edm = NumDev_edm
        Me.UsrCad_edm = UsrCad_edm
        Me.Anexos_edm = Anexos_edm
        Me.EmailForn_edm = EmailForn_edm
        Me.Cap_edm = Cap_edm
        Me.HistLanc_edm = HistLanc_edm
        Me.HistLancPago_edm = HistLancPago_edm

    End Sub

    #Region "Propriedades"
    Public Overridable Property Num_edm As Int32
        Get
            Return Me._Num_edm
        End Get
        Set
            Me._Num_edm = Value
        End Set
    End Property

    Public Overridable Property CodForn_edm As Int32
        Get
            Return Me._CodForn_edm
        End Get
        Set
            Me._CodForn_edm = Value
        End Set
    End Property

    Public Overridable Property DataCad_edm As DateTime
        Get
            Return Me._DataCad_edm
        End Get
        Set
            Me._DataCad_edm = Value
        End Set
    End Property

    Public Overridable Property Valor_edm As Double
        Get
            Return Me._Valor_edm
        End Get
        Set
            Me._Valor_edm = Value
        End Set
    End Property

    Public Overridable Property Tipo_edm As Byte
        Get
            Return Me._Tipo_edm
        End Get
        Set
            Me._Tipo_edm = Value
        End Set
    End Property

    Public Overridable Property NumDev_edm As Int32
        Get
            ' Returns .Value of the Nullable field, which throws InvalidOperationException when
            ' empty. After setting 7, it returns 7.
            Return Me._NumDev_edm.Value
        End Get
        Set
            ' The Int32 widens to a present Nullable value, and this property has no way to empty
            ' the field again.
            Me._NumDev_edm = Value
        End Set
    End Property

    Public Overridable Property UsrCad_edm As String
        Get
            Return Me._UsrCad_edm
        End Get
        Set
            Me._UsrCad_edm = Value
        End Set
    End Property

    Public Overridable Property Anexos_edm As Byte
        Get
            Return Me._Anexos_edm
        End Get
        Set
            Me._Anexos_edm = Value
        End Set
    End Property

    Public Overridable Property EmailForn_edm As Boolean
        Get
            Return Me._EmailForn_edm
        End Get
        Set
            Me._EmailForn_edm = Value
        End Set
    End Property

    Public Overridable Property Cap_edm As String
        Get
            Return Me._Cap_edm
        End Get
        Set
            Me._Cap_edm = Value
        End Set
    End Property

    Public Overridable Property HistLanc_edm As String
        Get
            Return Me._HistLanc_edm
        End Get
        Set
            Me._HistLanc_edm = Value
        End Set
    End Property

    Public Overridable Property HistLancPago_edm As String
        Get
            Return Me._HistLancPago_edm
        End Get
        Set
            Me._HistLancPago_edm = Value
        End Set
    End Property

    #End Region ' Propriedades

    #Region "Colunas"
    ' Singleton para ter acesso à coleção de colunas (para o uso de letra)
    Dim Colunas As ExtratoDevolucaoMaterialColumnNames
    ' Construtor do singleton
    Public Function ColumnNames() As ExtratoDevolucaoMaterialColumnNames
        ' The first call on an instance creates the object, and later calls on that instance
        ' return the same one.
        If Colunas Is Nothing Then
            Colunas = New ExtratoDevolucaoMaterialColumnNames
        End If
        Return (Colunas)
    End Function 'ExtratoDevolucaoMaterialColumnNames

    #End Region ' Colunas

End Class
