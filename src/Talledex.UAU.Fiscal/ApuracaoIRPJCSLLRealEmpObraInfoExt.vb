' Extends ApuracaoIRPJCSLLRealEmpObraInfo with one extra Decimal value, ResultadoPorObra, which
' starts at 0, and exposes both to COM through an AutoDual class interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio

<Classinterface(ClassInterfaceType.AutoDual)> _
Public Class ApuracaoIRPJCSLLRealEmpObraInfoExt
    Inherits ApuracaoIRPJCSLLRealEmpObraInfo

    Private ResultadoPorObraValue As Decimal

    Public Property ResultadoPorObra() As Decimal
        Get
            Return ResultadoPorObraValue
        End Get
        Set(ByVal Value As Decimal)
            ResultadoPorObraValue = Value
        End Set
    End Property

End Class
