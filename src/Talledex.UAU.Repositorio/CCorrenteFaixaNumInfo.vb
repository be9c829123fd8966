' Carries the ten column values of one CCorrenteFaixaNum record in typed fields behind overridable
' properties, for a data layer built on DALC.Info. An object is filled in one of two ways: through
' the setters one by one after the empty constructor, or all at once by the ten-argument
' constructor, which sends each value through its setter. ColumnNames hands out a column-name
' object that is built on the first call and then reused by that instance.
Imports System
Imports DALC = Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' Classe de informações da tabela/view CCorrenteFaixaNum
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class CCorrenteFaixaNumInfo
    Inherits DALC.Info


#Region " Atributos "

    ''' <summary>
    ''' These fields are Protected, so a derived class can read or write them directly and bypass
    ''' any override of the matching property.
    ''' </summary>
    Protected _Empresa_cfn As Short
    Protected _Banco_cfn As Short
    Protected _ContaBanco_cfn As String
    Protected _TipoCobrancaCbp_cfn As Byte
    ''' <summary>
    ''' Both Double range bounds hold whole numbers exactly only up to 2^53 (9,007,199,254,740,992).
    ''' Nothing here compares the two bounds, so a start above the end is stored as given.
    ''' </summary>
    Protected _FaixaInicial_cfn As Double
    Protected _FaixaFinal_cfn As Double
    Protected _NumAviso_cfn As Short
    Protected _UsrCad_cfn As String
    ''' <summary>
    ''' After the empty constructor this reads Date.MinValue (1/1/0001) without error, and the
    ''' numeric fields read 0 until they are set.
    ''' </summary>
    Protected _DataCad_cfn As Date
    Protected _Num_cfn As Short

#End Region

#Region " Construtores "

    Public Sub New()

    End Sub

    Public Sub New(ByVal Empresa_cfn As Short, _
                        ByVal Banco_cfn As Short, _
                        ByVal ContaBanco_cfn As String, _
                        ByVal TipoCobrancaCbp_cfn As Byte, _
                        ByVal FaixaInicial_cfn As Double, _
                        ByVal FaixaFinal_cfn As Double, _
                        ByVal NumAviso_cfn As Short, _
                        ByVal UsrCad_cfn As String, _
                        ByVal DataCad_cfn As Date, _
                        ByVal Num_cfn As Short)

        ' Me is needed because each parameter shadows the property of the same name. Because these
        ' assignments call the Overridable setters, a derived class's override runs here, before
        ' the derived constructor's own body.
        Me.Empresa_cfn = Empresa_cfn
        Me.Banco_cfn = Banco_cfn
        Me.ContaBanco_cfn = ContaBanco_cfn
        Me.TipoCobrancaCbp_cfn = TipoCobrancaCbp_cfn
        Me.FaixaInicial_cfn = FaixaInicial_cfn
        Me.FaixaFinal_cfn = FaixaFinal_cfn
        Me.NumAviso_cfn = NumAviso_cfn
        Me.UsrCad_cfn = UsrCad_cfn
        Me.DataCad_cfn = DataCad_cfn
        Me.Num_cfn = Num_cfn
    End Sub

#End Region

#Region " Propriedades "

    Public Overridable Property Empresa_cfn() As Short
        Get
            Return Me._Empresa_cfn
        End Get
        Set(ByVal Value As Short)
            Me._Empresa_cfn = Value
        End Set
    End Property

    Public Overridable Property Banco_cfn() As Short
        Get
            Return Me._Banco_cfn
        End Get
        Set(ByVal Value As Short)
            Me._Banco_cfn = Value
        End Set
    End Property

    Public Overridable Property ContaBanco_cfn() As String
        Get
            Return Me._ContaBanco_cfn
        End Get
        Set(ByVal Value As String)
            Me._ContaBanco_cfn = Value
        End Set
    End Property

    Public Overridable Property TipoCobrancaCbp_cfn() As Byte
        Get
            Return Me._TipoCobrancaCbp_cfn
        End Get
        Set(ByVal Value As Byte)
            Me._TipoCobrancaCbp_cfn = Value
        End Set
    End Property

    Public Overridable Property FaixaInicial_cfn() As Double
        Get
            Return Me._FaixaInicial_cfn
        End Get
        Set(ByVal Value As Double)
            Me._FaixaInicial_cfn = Value
        End Set
    End Property

    Public Overridable Property FaixaFinal_cfn() As Double
        Get
            Return Me._FaixaFinal_cfn
        End Get
        Set(ByVal Value As Double)
            Me._FaixaFinal_cfn = Value
        End Set
    End Property

    Public Overridable Property NumAviso_cfn() As Short
        Get
            Return Me._NumAviso_cfn
        End Get
        Set(ByVal Value As Short)
            Me._NumAviso_cfn = Value
        End Set
    End Property

    Public Overridable Property UsrCad_cfn() As String
        Get
            Return Me._UsrCad_cfn
        End Get
        Set(ByVal Value As String)
            Me._UsrCad_cfn = Value
        End Set
    End Property

    Public Overridable Property DataCad_cfn() As Date
        Get
            Return Me._DataCad_cfn
        End Get
        Set(ByVal Value As Date)
            Me._DataCad_cfn = Value
        End Set
    End Property

    Public Overridable Property Num_cfn() As Short
        Get
            Return Me._Num_cfn
        End Get
        Set(ByVal Value As Short)
            Me._Num_cfn = Value
        End Set
    End Property

#End Region


    ''' <summary>
    ''' The cache is kept per instance and is not shared, so each info object builds its own
    ''' column-name object once.
    ''' </summary>
    Private _ccolumnnames As _CCorrenteFaixaNum.CCorrenteFaixaNumColumnNames

    Public Function ColumnNames() As _CCorrenteFaixaNum.CCorrenteFaixaNumColumnNames
        ' The Nothing check makes creation lazy: the first call builds the object and every later
        ' call returns that same object.
        If _ccolumnnames Is Nothing Then
            _ccolumnnames = New _CCorrenteFaixaNum.CCorrenteFaixaNumColumnNames
        End If
        Return _ccolumnnames
    End Function

End Class
