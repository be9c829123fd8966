' Carries six values of one record as a data object derived from Info and exposed to COM through
' an AutoDual class interface. It is filled either field by field after the parameterless
' constructor or all at once by the full constructor, which uses the Overridable setters. No field
' is Nullable, so unset values read as zero or Nothing. ColumnNames caches one column-names object
' per instance.
Imports Talledex.UAU.DAL


''' <summary>
''' AutoDual generates a dual COM interface from the public members, so changing them changes what
''' COM clients see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ManifestoEletronicoCIOTInfo
    Inherits Talledex.UAU.DAL.Info


    Public Sub New()
        ' Leaves the numbers at zero and both strings at Nothing.
        MyBase.New()
    End Sub


    ''' <summary>
    ''' Each argument passes through its Overridable property, so a derived class's override runs
    ''' during construction.
    ''' </summary>
    Public Sub New(ByVal Num_meciot As Integer, ByVal EmpresaMe_meciot As Short, ByVal NumMe_meciot As Integer, ByVal CodigoCIOT_meciot As String, ByVal TipoDocumento_meciot As Byte, ByVal Documento_meciot As String)
        Me.Num_meciot = Num_meciot
        Me.EmpresaMe_meciot = EmpresaMe_meciot
        Me.NumMe_meciot = NumMe_meciot
        Me.CodigoCIOT_meciot = CodigoCIOT_meciot
        Me.TipoDocumento_meciot = TipoDocumento_meciot
        Me.Documento_meciot = Documento_meciot
    End Sub


    ' Public Properties

    Protected _Num_meciot As Integer
    ''' <summary>
    ''' The backing fields are Protected, so derived classes can read and write the raw values
    ''' directly, bypassing any overridden property.
    ''' </summary>
    Public Overridable Property Num_meciot() As Integer
        Get
            Return Me._Num_meciot
        End Get
        Set(ByVal value As Integer)
            Me._Num_meciot = value
        End Set
    End Property

    Protected _EmpresaMe_meciot As Short
    Public Overridable Property EmpresaMe_meciot() As Short
        Get
            Return Me._EmpresaMe_meciot
        End Get
        Set(ByVal value As Short)
            Me._EmpresaMe_meciot = value
        End Set
    End Property

    Protected _NumMe_meciot As Integer
    Public Overridable Property NumMe_meciot() As Integer
        Get
            Return Me._NumMe_meciot
        End Get
        Set(ByVal value As Integer)
            Me._NumMe_meciot = value
        End Set
    End Property

    Protected _CodigoCIOT_meciot As String
    Public Overridable Property CodigoCIOT_meciot() As String
        Get
            Return Me._CodigoCIOT_meciot
        End Get
        Set(ByVal value As String)
            Me._CodigoCIOT_meciot = value
        End Set
    End Property

    Protected _TipoDocumento_meciot As Byte
    ''' <summary>
    ''' Byte limits TipoDocumento_meciot to 0 through 255.
    ''' </summary>
    Public Overridable Property TipoDocumento_meciot() As Byte
        Get
            Return Me._TipoDocumento_meciot
        End Get
        Set(ByVal value As Byte)
            Me._TipoDocumento_meciot = value
        End Set
    End Property

    Protected _Documento_meciot As String
    Public Overridable Property Documento_meciot() As String
        Get
            Return Me._Documento_meciot
        End Get
        Set(ByVal value As String)
            Me._Documento_meciot = value
        End Set
    End Property


    ''' <summary>
    ''' Starts as Nothing and is filled on the first ColumnNames call.
    ''' </summary>
    Private _ManifestoEletronicoCIOT As _ManifestoEletronicoCIOT.ManifestoEletronicoCIOTColumnNames
    Public Function ColumnNames() As _ManifestoEletronicoCIOT.ManifestoEletronicoCIOTColumnNames
        ' Builds the column-names object only once; repeated calls on one instance return the same
        ' reference.
        If _ManifestoEletronicoCIOT Is Nothing Then
            _ManifestoEletronicoCIOT = New _ManifestoEletronicoCIOT.ManifestoEletronicoCIOTColumnNames
        End If

        Return _ManifestoEletronicoCIOT
    End Function

End Class
