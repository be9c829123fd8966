' Holds one ExtratoAuditoriaRecebidas record: thirteen private fields, each read and written
' through its own Overridable property. It has an empty constructor and one that sets every
' property in field order. None of its fields is Nullable, so every getter returns a value even on
' an instance from the empty constructor. No member checks or derives values, so dates, amounts
' and numbers are kept as given. ColumnNames hands out one ExtratoAuditoriaRecebidasColumnNames
' object per instance, created on first use.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports _ExtratoAuditoriaRecebidas

''' <summary>
''' With AutoDual, COM builds a dual interface from the public members, and its layout follows their
''' order.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ExtratoAuditoriaRecebidasInfo
    Inherits Info

    #Region "Atributos"
    private _DataAudExa_ear As DateTime
    private _NumExa_ear As Int32
    private _Num_ear As Int32
    ''' <summary>
    ''' Empresa_ear is Int16, with a range of -32768 to 32767, while the other whole numbers here
    ''' are Int32.
    ''' </summary>
    private _Empresa_ear As Int16
    private _Obra_ear As String
    private _NumVend_ear As Int32
    private _NumParc_ear As Int32
    private _ParcType_ear As String
    private _Tipo_ear As String
    private _NumParcGer_ear As Int32
    private _Valor_ear As Double
    ''' <summary>
    ''' Both dates are plain DateTime, so an unset one reads as DateTime.MinValue rather than as
    ''' empty. No member compares DataVencimento_ear with DataRecebimento_ear.
    ''' </summary>
    private _DataVencimento_ear As DateTime
    private _DataRecebimento_ear As DateTime

    #End Region ' Atributos

    ''' <summary>
    ''' All getters work at once on an instance built here: numbers read 0, dates read
    ''' DateTime.MinValue and strings read Nothing.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Argument order matches field order. Swapping two Int32 arguments, such as NumParc_ear and
    ''' NumParcGer_ear, still compiles, so callers must keep the order themselves.
    ''' </summary>
    Public Sub New ( _
                    ByVal DataAudExa_ear As DateTime, _
                    ByVal NumExa_ear As Int32, _
                    ByVal Num_ear As Int32, _
                    ByVal Empresa_ear As Int16, _
                    ByVal Obra_ear As String, _
                    ByVal NumVend_ear As Int32, _
                    ByVal NumParc_ear As Int32, _
                    ByVal ParcType_ear As String, _
                    ByVal Tipo_ear As String, _
                    ByVal NumParcGer_ear As Int32, _
                    ByVal Valor_ear As Double, _
                    ByVal DataVencimento_ear As DateTime, _
                    ByVal DataRecebimento_ear As DateTime _
                    )
        ' Me. picks the property over the same-named parameter, which sends each value through its
        ' Overridable setter.
        Me.DataAudExa_ear = DataAudExa_ear
        Me.NumExa_ear = NumExa_ear
        Me.Num_ear = Num_ear
        Me.Empresa_ear = Empresa_ear
        Me.Obra_ear = Obra_ear
        Me.NumVend_ear = NumVend_ear
        Me.NumParc_ear = NumParc_ear
        Me.ParcType_ear = ParcType_ear
        Me.Tipo_ear = Tipo_ear
        Me.NumParcGer_ear = NumParcGer_ear
        Me.Valor_ear = Valor_ear
        Me.DataVencimento_ear = DataVencimento_ear
        Me.DataRecebimento_ear = DataRecebimento_ear

    End Sub

    #Region "Propriedades"
    Public Overridable Property DataAudExa_ear As DateTime
        Get
            Return Me._DataAudExa_ear
        End Get
        Set
            Me._DataAudExa_ear = Value
        End Set
    End Property

    Public Overridable Property NumExa_ear As Int32
        Get
            Return Me._NumExa_ear
        End Get
        Set
            Me._NumExa_ear = Value
        End Set
    End Property

    Public Overridable Property Num_ear As Int32
        Get
            Return Me._Num_ear
        End Get
        Set
            Me._Num_ear = Value
        End Set
    End Property

    Public Overridable Property Empresa_ear As Int16
        Get
            Return Me._Empresa_ear
        End Get
        Set
            Me._Empresa_ear = Value
        End Set
    End Property

    Public Overridable Property Obra_ear As String
        Get
            Return Me._Obra_ear
        End Get
        Set
            Me._Obra_ear = Value
        End Set
    End Property

    Public Overridable Property NumVend_ear As Int32
        Get
            Return Me._NumVend_ear
        End Get
        Set
            Me._NumVend_ear = Value
        End Set
    End Property

    ''' <summary>
    ''' NumParc_ear and NumParcGer_ear are independent Int32 properties; nothing here relates one to
    ''' the other.
    ''' </summary>
    Public Overridable Property NumParc_ear As Int32
        Get
            Return Me._NumParc_ear
        End Get
        Set
            Me._NumParc_ear = Value
        End Set
    End Property

    Public Overridable Property ParcType_ear As String
        Get
            Return Me._ParcType_ear
        End Get
        Set
            Me._ParcType_ear = Value
        End Set
    End Property

    Public Overridable Property Tipo_ear As String
        Get
            Return Me._Tipo_ear
        End Get
        Set
            Me._Tipo_ear = Value
        End Set
    End Property

    Public Overridable Property NumParcGer_ear As Int32
        Get
            Return Me._NumParcGer_ear
        End Get
        Set
            Me._NumParcGer_ear = Value
        End Set
    End Property

    ''' <summary>
    ''' Valor_ear is a Double with no rounding or range check, so a value like 1234.567 is stored
    ''' and returned unchanged.
    ''' </summary>
    Public Overridable Property Valor_ear As Double
        Get
            Return Me._Valor_ear
        End Get
        Set
            Me._Valor_ear = Value
        End Set
    End Property

    Public Overridable Property DataVencimento_ear As DateTime
        Get
            Return Me._DataVencimento_ear
        End Get
        Set
            Me._DataVencimento_ear = Value
        End Set
    End Property

    Public Overridable Property DataRecebimento_ear As DateTime
        Get
            Return Me._DataRecebimento_ear
        End Get
        Set
            Me._DataRecebimento_ear = Value
        End Set
    End Property

    #End Region ' Propriedades

    #Region "Colunas"
    ' Singleton para ter acesso à coleção de colunas (para o uso de letra)
    Dim Colunas As ExtratoAuditoriaRecebidasColumnNames
    ' Construtor do singleton
    Public Function ColumnNames() As ExtratoAuditoriaRecebidasColumnNames
        ' Creation is lazy and per instance: the first call on an instance builds the object, and
        ' later calls on that instance return it.
        If Colunas Is Nothing Then
            Colunas = New ExtratoAuditoriaRecebidasColumnNames
        End If
        Return (Colunas)
    End Function 'ExtratoAuditoriaRecebidasColumnNames

    #End Region ' Colunas

End Class
