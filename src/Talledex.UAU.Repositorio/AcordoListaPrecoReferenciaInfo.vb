' Holds three Integer values as an Info-derived, COM-visible object, set either one by one or
' together through the constructor; ColumnNames hands out one
' AcordoListaPrecoReferenciaColumnNames per instance, creating it on first use.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._AcordoListaPrecoReferencia

<Global.System.Runtime.InteropServices.ClassInterface(Global.System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class AcordoListaPrecoReferenciaInfo
    Inherits Info

    Public Sub New()

    End Sub

    Public Sub New(Num_aclpr As Integer,
                   NumAc_aclpr As Integer,
                   NumLista_aclpr As Integer)
        Me.Num_aclpr = Num_aclpr
        Me.NumAc_aclpr = NumAc_aclpr
        Me.NumLista_aclpr = NumLista_aclpr
    End Sub

    ''' <summary>
    ''' The backing fields here are Protected, so a subclass can write them directly and bypass any
    ''' override of the matching property.
    ''' </summary>
    Protected _Num_aclpr As Integer
    Public Overridable Property Num_aclpr As Integer
        Get
            Return Me._Num_aclpr
        End Get
        Set(ByVal value As Integer)
            Me._Num_aclpr = value
        End Set
    End Property

    Protected _NumAc_aclpr As Integer
    Public Overridable Property NumAc_aclpr As Integer
        Get
            Return Me._NumAc_aclpr
        End Get
        Set(ByVal value As Integer)
            Me._NumAc_aclpr = value
        End Set
    End Property

    Protected _NumLista_aclpr As Integer
    Public Overridable Property NumLista_aclpr As Integer
        Get
            Return Me._NumLista_aclpr
        End Get
        Set(ByVal value As Integer)
            Me._NumLista_aclpr = value
        End Set
    End Property

    ''' <summary>
    ''' Creates the column-name object on the first call and returns the cached object afterward.
    ''' </summary>
    Public Function ColumnNames() As AcordoListaPrecoReferenciaColumnNames
        If m_ColumnNames Is Nothing Then
            m_ColumnNames = New AcordoListaPrecoReferenciaColumnNames()
        End If
        Return m_ColumnNames
    End Function
    Dim m_ColumnNames As AcordoListaPrecoReferenciaColumnNames

End Class
