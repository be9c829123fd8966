' Mutable record in which Qtde_Item, PrecoUnit_Item, Reaj_item and Desc_Item are backed by private
' nullable fields, while every other member is an auto-property. All members are Overridable, so a
' subclass can replace any accessor.
Namespace UAUApi.Models.Medicao
    Public Class ItensMedicao
        ''' <summary>
        ''' Each of these fields stays Nothing until its setter runs, so reading the matching
        ''' property first throws InvalidOperationException from Nullable.Value rather than
        ''' returning 0.
        ''' </summary>
        Private _Qtde_Item As Double?
        Private _PrecoUnit_Item As Double?
        Private _Reaj_item As Double?
        Private _Desc_Item As Double?

        Public Overridable Property Empresa_Item As Short
        Public Overridable Property Contrato_Item As Integer
        Public Overridable Property CodMed_Item As Integer
        Public Overridable Property Ins_Item As String
        Public Overridable Property Qtde_Item As Double
            Get
                ' After any assignment, including 0, this returns the stored number unchanged.
                Return _Qtde_Item.Value
            End Get
            Set(value As Double)
                _Qtde_Item = value
            End Set
        End Property
        Public Overridable Property PrecoUnit_Item As Double
            Get
                Return _PrecoUnit_Item.Value
            End Get
            Set(value As Double)
                _PrecoUnit_Item = value
            End Set
        End Property
        Public Overridable Property Unid_Item As String
        Public Overridable Property Reaj_item As Double
            Get
                Return _Reaj_item.Value
            End Get
            Set(value As Double)
                _Reaj_item = value
            End Set
        End Property
        Public Overridable Property Desc_Item As Double
            Get
                Return _Desc_Item.Value
            End Get
            Set(value As Double)
                _Desc_Item = value
            End Set
        End Property
        ''' <summary>
        ''' ValDiferenca_Item and Total_Item are independent auto-properties defaulting to 0;
        ''' nothing here derives them from quantity or price.
        ''' </summary>
        Public Overridable Property ValDiferenca_Item As Double
        Public Overridable Property Total_Item As Double
        Public Overridable Property ItensCont_Item As Short
        Public Overridable Property DescrCont_item As String
        Public Overridable Property DescrIns_Item As String

    End Class
End Namespace
