' Holds one ExtratoAuditoriaLanc record as a property bag, with each field behind a matching
' Overridable property. The full constructor fills all fields through those properties in field
' order. DataAudExa_eal and NumExa_eal have the same types as DataAud_exa and Num_exa in
' ExtratoAuditoriaInfo, though nothing here links the two objects. Only ProcessouUAU_eal is
' Nullable, so it alone can be unset. ColumnNames creates an ExtratoAuditoriaLancColumnNames
' object on first use and reuses it for that instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports _ExtratoAuditoriaLanc

''' <summary>
''' AutoDual exposes this class to COM through a generated dual interface whose layout follows the
''' public members.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ExtratoAuditoriaLancInfo
    Inherits Info

    #Region "Atributos"
    private _DataAudExa_eal As DateTime
    private _NumExa_eal As Int32
    private _Num_eal As Int32
    private _TipoLanc_eal As String
    private _ValLanc_eal As Double
    private _CodHistBanco_eal As String
    private _DescHistBanco_eal As String
    private _CodCategLanc_eal As String
    private _DescCategLanc_eal As String
    private _DataExtrato_eal As DateTime
    private _LinhaArq_eal As String
    ''' <summary>
    ''' Nullable(Of Byte), empty after New(). It is the only field whose getter can throw; every
    ''' other field reads as its type's default.
    ''' </summary>
    private _ProcessouUAU_eal As Nullable(Of Byte)

    #End Region ' Atributos

    ''' <summary>
    ''' Leaves ProcessouUAU_eal empty, so read that property only after setting it.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Every parameter is a plain type, including ProcessouUAU_eal As Byte, so an instance built
    ''' here has no empty field.
    ''' </summary>
    Public Sub New ( _
                    ByVal DataAudExa_eal As DateTime, _
                    ByVal NumExa_eal As Int32, _
                    ByVal Num_eal As Int32, _
                    ByVal TipoLanc_eal As String, _
                    ByVal ValLanc_eal As Double, _
                    ByVal CodHistBanco_eal As String, _
                    ByVal DescHistBanco_eal As String, _
                    ByVal CodCategLanc_eal As String, _
                    ByVal DescCategLanc_eal As String, _
                    ByVal DataExtrato_eal As DateTime, _
                    ByVal LinhaArq_eal As String, _
                    ByVal ProcessouUAU_eal As Byte _
                    )
        ' Assigning through Me. runs the Overridable setters, so derived overrides see each value
        ' as it arrives.
        Me.DataAudExa_eal = DataAudExa_eal
        Me.NumExa_eal = NumExa_eal
        Me.Num_eal = Num_eal
        Me.TipoLanc_eal = TipoLanc_eal
        Me.ValLanc_eal = ValLanc_eal
        Me.CodHistBanco_eal = CodHistBanco_eal
        Me.DescHistBanco_eal = DescHistBanco_eal
        Me.CodCategLanc_eal = CodCategLanc_eal
        Me.DescCategLanc_eal = DescCategLanc_eal
        Me.DataExtrato_eal = DataExtrato_eal
        Me.LinhaArq_eal = LinhaArq_eal
        Me.ProcessouUAU_eal = ProcessouUAU_eal

    End Sub

    #Region "Propriedades"
    Public Overridable Property DataAudExa_eal As DateTime
        Get
            Return Me._DataAudExa_eal
        End Get
        Set
            Me._DataAudExa_eal = Value
        End Set
    End Property

    Public Overridable Property NumExa_eal As Int32
        Get
            Return Me._NumExa_eal
        End Get
        Set
            Me._NumExa_eal = Value
        End Set
    End Property

    Public Overridable Property Num_eal As Int32
        Get
            Return Me._Num_eal
        End Get
        Set
            Me._Num_eal = Value
        End Set
    End Property

    Public Overridable Property TipoLanc_eal As String
        Get
            Return Me._TipoLanc_eal
        End Get
        Set
            Me._TipoLanc_eal = Value
        End Set
    End Property

    ''' <summary>
    ''' ValLanc_eal is a Double, so amounts carry binary floating-point rounding; 0.1 plus 0.2
    ''' stored here is not exactly 0.3.
    ''' </summary>
    Public Overridable Property ValLanc_eal As Double
        Get
            Return Me._ValLanc_eal
        End Get
        Set
            Me._ValLanc_eal = Value
        End Set
    End Property

    Public Overridable Property CodHistBanco_eal As String
        Get
            Return Me._CodHistBanco_eal
        End Get
        Set
            Me._CodHistBanco_eal = Value
        End Set
    End Property

    Public Overridable Property DescHistBanco_eal As String
        Get
            Return Me._DescHistBanco_eal
        End Get
        Set
            Me._DescHistBanco_eal = Value
        End Set
    End Property

    Public Overridable Property CodCategLanc_eal As String
        Get
            Return Me._CodCategLanc_eal
        End Get
        Set
            Me._CodCategLanc_eal = Value
        End Set
    End Property

    Public Overridable Property DescCategLanc_eal As String
        Get
            Return Me._DescCategLanc_eal
        End Get
        Set
            Me._DescCategLanc_eal = Value
        End Set
    End Property

    Public Overridable Property DataExtrato_eal As DateTime
        Get
            Return Me._DataExtrato_eal
        End Get
        Set
            Me._DataExtrato_eal = Value
        End Set
    End Property

    Public Overridable Property LinhaArq_eal As String
        Get
            Return Me._LinhaArq_eal
        End Get
        Set
            Me._LinhaArq_eal = Value
        End Set
    End Property

    Public Overridable Property ProcessouUAU_eal As Byte
        Get
            ' Reads .Value, so it throws InvalidOperationException while the field is empty. After
            ' a set of 0, it returns 0.
            Return Me._ProcessouUAU_eal.Value
        End Get
        Set
            ' The Byte widens to Nullable, so once set, the field cannot be emptied again through
            ' this property.
            Me._ProcessouUAU_eal = Value
        End Set
    End Property

    #End Region ' Propriedades

    #Region "Colunas"
    ' Singleton para ter acesso à coleção de colunas (para o uso de letra)
    Dim Colunas As ExtratoAuditoriaLancColumnNames
    ' Construtor do singleton
    Public Function ColumnNames() As ExtratoAuditoriaLancColumnNames
        ' The first call creates the ExtratoAuditoriaLancColumnNames object. The field belongs to
        ' this instance, so later calls on it return that same object.
        If Colunas Is Nothing Then
            Colunas = New ExtratoAuditoriaLancColumnNames
        End If
        Return (Colunas)
    End Function 'ExtratoAuditoriaLancColumnNames

    #End Region ' Colunas

End Class
