' Gives COM clients the nineteen PlanVenProd column names as read-only instance properties. Each
' property returns the matching ColumnNames constant, and the class is nested in the _PlanVenProd
' partial class.
#Region "Namespaces"
Imports System
Imports System.Data.SqlTypes
Imports UAUADODB
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
#End Region

Partial Class _PlanVenProd
    ''' <summary>
    ''' COM-visible counterpart of ColumnNames, reached through ColumnNamesCOM. ColumnNames is
    ''' marked not COM-visible and holds only constants, which COM clients cannot read. Each
    ''' read-only property here therefore returns the matching constant. A column added to
    ''' ColumnNames needs a property here before COM clients can see it.
    ''' </summary>
    <ComClass()> _
    Public Class PlanVenProdColumnNames

        ''' <summary>
        ''' Every value comes straight from ColumnNames, so the two classes cannot disagree on
        ''' spelling.
        ''' </summary>
        Public ReadOnly Property Empresa_pv() As String
            Get
                ' Read from the constant on each call. Nothing is stored on the instance, which is
                ' why ColumnNamesCOM can hand out one shared object.
                Return ColumnNames.Empresa_pv
            End Get
        End Property
        Public ReadOnly Property Obra_pv() As String
            Get
                Return ColumnNames.Obra_pv
            End Get
        End Property
        Public ReadOnly Property Mes_pv() As String
            Get
                Return ColumnNames.Mes_pv
            End Get
        End Property
        Public ReadOnly Property Prod_pv() As String
            Get
                Return ColumnNames.Prod_pv
            End Get
        End Property
        Public ReadOnly Property Contrato_pv() As String
            Get
                Return ColumnNames.Contrato_pv
            End Get
        End Property
        Public ReadOnly Property Plano_pv() As String
            Get
                Return ColumnNames.Plano_pv
            End Get
        End Property
        Public ReadOnly Property NVen_pv() As String
            Get
                Return ColumnNames.NVen_pv
            End Get
        End Property
        ''' <summary>
        ''' The eighth property closes the key columns, in the same order as CreateParameters.
        ''' </summary>
        Public ReadOnly Property DtVen_pv() As String
            Get
                Return ColumnNames.DtVen_pv
            End Get
        End Property
        ''' <summary>
        ''' The data columns start here, following CreateParameters' order.
        ''' </summary>
        Public ReadOnly Property Qdade_pv() As String
            Get
                Return ColumnNames.Qdade_pv
            End Get
        End Property
        Public ReadOnly Property Preco_pv() As String
            Get
                Return ColumnNames.Preco_pv
            End Get
        End Property
        Public ReadOnly Property QtdeVen_pv() As String
            Get
                Return ColumnNames.QtdeVen_pv
            End Get
        End Property
        Public ReadOnly Property ObraSi_pv() As String
            Get
                Return ColumnNames.ObraSi_pv
            End Get
        End Property
        Public ReadOnly Property InsumoSI_pv() As String
            Get
                Return ColumnNames.InsumoSI_pv
            End Get
        End Property
        Public ReadOnly Property Anexos_pv() As String
            Get
                Return ColumnNames.Anexos_pv
            End Get
        End Property
        Public ReadOnly Property UsrCad_pv() As String
            Get
                Return ColumnNames.UsrCad_pv
            End Get
        End Property
        Public ReadOnly Property DataCad_pv() As String
            Get
                Return ColumnNames.DataCad_pv
            End Get
        End Property
        Public ReadOnly Property EmpresaSi_pv() As String
            Get
                Return ColumnNames.EmpresaSi_pv
            End Get
        End Property
        Public ReadOnly Property NumVenda_pv() As String
            Get
                Return ColumnNames.NumVenda_pv
            End Get
        End Property
        ''' <summary>
        ''' The nineteenth property, matching the last column appended in CreateParameters.
        ''' </summary>
        Public ReadOnly Property Status_pv() As String
            Get
                Return ColumnNames.Status_pv
            End Get
        End Property

    End Class
End Class
