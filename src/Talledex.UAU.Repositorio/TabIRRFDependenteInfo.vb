' Carries a start date and a Double amount over Talledex.UAU.DAL.Info, exposed to COM via
' AutoDual. ColumnNames returns a TabIRRFDependente.TabIRRFDependenteColumnNames that is created
' on first call and cached per instance.
Option Strict On
Option Explicit On
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class TabIRRFDependenteInfo
    Inherits Talledex.UAU.DAL.Info

    Private _DataInicioVig_IRDep As Date
    ''' <summary>
    ''' Double uses binary floating point, so an amount such as 0.1 is stored inexactly and sums can
    ''' differ slightly from their decimal totals.
    ''' </summary>
    Private _ValorDesc_IRDep As Double

    Sub New()
    End Sub

    Sub New(ByVal DataInicioVig_IRDep As Date, ByVal ValorDesc_IRDep As Double)
        Me.DataInicioVig_IRDep = DataInicioVig_IRDep
        Me.ValorDesc_IRDep = ValorDesc_IRDep
    End Sub

    Public Overridable Property DataInicioVig_IRDep() As Date
        Get
            Return Me._DataInicioVig_IRDep
        End Get
        Set(ByVal Value As Date)
            Me._DataInicioVig_IRDep = Value
        End Set
    End Property

    Public Overridable Property ValorDesc_IRDep() As Double
        Get
            Return Me._ValorDesc_IRDep
        End Get
        Set(ByVal Value As Double)
            Me._ValorDesc_IRDep = Value
        End Set
    End Property

    Dim bns As TabIRRFDependente.TabIRRFDependenteColumnNames
    Public Function ColumnNames() As TabIRRFDependente.TabIRRFDependenteColumnNames
        ' Created only when first requested; later calls return the same object.
        If bns Is Nothing Then
            bns = New TabIRRFDependente.TabIRRFDependenteColumnNames
        End If

        Return bns
    End Function

End Class
