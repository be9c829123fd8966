' Holds one CT-e record for a company as a DAL Info data object: a company number plus NumeroNSU,
' ChaveCTe and ArquivoXML strings. Each overridable property reads or writes its private field
' with no checks.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class EmpFiscalCTeInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Unlike most of the sibling Info classes, these fields are Private, so a derived class can
    ''' change them only through the overridable properties.
    ''' </summary>
    Private _Empresa_ecte As Int16
    Private _NumeroNSU_ecte As String
    Private _ChaveCTe_ecte As String
    Private _ArquivoXML_ecte As String

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Three of the four parameters are String, so NumeroNSU, ChaveCTe and ArquivoXML must be
    ''' passed in exactly this order. Each value goes through its property setter.
    ''' </summary>
    Public Sub New(Empresa_ecte As Int16, NumeroNSU_ecte As String, ChaveCTe_ecte As String, ArquivoXML_ecte As String)
        Me.Empresa_ecte = Empresa_ecte
        Me.NumeroNSU_ecte = NumeroNSU_ecte
        Me.ChaveCTe_ecte = ChaveCTe_ecte
        Me.ArquivoXML_ecte = ArquivoXML_ecte
        
    End Sub

    
    Public Overridable Property Empresa_ecte() As Int16
        Get
                Return _Empresa_ecte
        End Get
            Set(ByVal Value As Int16)
                _Empresa_ecte = Value
        End Set
    End Property
    Public Overridable Property NumeroNSU_ecte() As String
        Get
                Return _NumeroNSU_ecte
        End Get
            Set(ByVal Value As String)
                _NumeroNSU_ecte = Value
        End Set
    End Property
    Public Overridable Property ChaveCTe_ecte() As String
        Get
                Return _ChaveCTe_ecte
        End Get
            Set(ByVal Value As String)
                _ChaveCTe_ecte = Value
        End Set
    End Property
    Public Overridable Property ArquivoXML_ecte() As String
        Get
                Return _ArquivoXML_ecte
        End Get
            Set(ByVal Value As String)
                _ArquivoXML_ecte = Value
        End Set
    End Property

    Private _ColumnNames As _EmpFiscalCTe.EmpFiscalCTeColumnNames
    ''' <summary>
    ''' Once the first call has created the helper, every later call returns that same helper.
    ''' </summary>
    Public Function ColumnNames() As _EmpFiscalCTe.EmpFiscalCTeColumnNames

        If _ColumnNames Is Nothing Then _ColumnNames = New _EmpFiscalCTe.EmpFiscalCTeColumnNames

        Return _ColumnNames

    End Function

End Class
