' Builds a WhereClause for the table this entity maps, whose column properties each hand out a
' WhereParameter for filtering on that column, and a private MyFields holder with one ADO Field
' per column. A WhereClause is created with its entity and allocates nothing else. The first read
' of any column property makes the clause build its single TearOffWhereParameter, passing itself
' in, and then asks that factory for the column's parameter. Each parameter obtained this way is
' cached in a private field of the clause, so repeated reads share one object and settings made on
' it persist. MyFields keeps its Field references in plain auto-properties that stay Nothing until
' assigned, and the WhereClause is marked not visible to COM.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _UnidadePer
    Inherits SqlClientEntity

#Region "Where Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class WhereClause

        ''' <summary>
        ''' Every column property below follows one pattern. The first read takes a parameter
        ''' from TearOff and caches it in the field declared just after the property. Later
        ''' reads return that cached instance, so values or operators set on it stay in force
        ''' for the life of this WhereClause.
        ''' </summary>
        Public ReadOnly Property C12_unid() As WhereParameter
            Get
                ' The cache is tested for Nothing on every read. If TearOff hands back
                ' Nothing, the field stays Nothing and the next read asks TearOff again
                ' instead of reusing a result.
                If _C12_unid_W Is Nothing Then
                    ' On a fresh clause the first column read reaches this line with _tearOff
                    ' still Nothing, so evaluating TearOff builds the factory before C12_unid is
                    ' asked of it. Trace: New WhereClause(e), then read C12_unid. The cache is
                    ' Nothing, TearOff creates TearOffWhereParameter(Me), and its C12_unid is
                    ' stored. Reading C13_unid next reuses that factory and fills only
                    ' _C13_unid_W.
                    _C12_unid_W = TearOff.C12_unid
                End If
                ' Returning the field rather than a fresh TearOff.C12_unid is what makes a second
                ' read give back the same object. If you set a value on clause.C12_unid and then
                ' read clause.C12_unid again, the value is still there, because both reads return
                ' one reference.
                Return _C12_unid_W
            End Get
        End Property
        ''' <summary>
        ''' Backing cache for C12_unid. It holds Nothing until the property is first read, then
        ''' holds the instance that every later read returns.
        ''' </summary>
        Private _C12_unid_W As WhereParameter = Nothing

        ''' <summary>
        ''' Same shape as C12_unid. The four names inside the getter must all match this column: the
        ''' field tested, the field assigned, the TearOff member and the field returned. If one were
        ''' copied from a neighbouring property, this property would return or cache another
        ''' column's parameter.
        ''' </summary>
        Public ReadOnly Property C13_unid() As WhereParameter
            Get
                If _C13_unid_W Is Nothing Then
                    ' This runs at most once per clause as long as TearOff.C13_unid yields an
                    ' object. On every later read the test above is False and this line is
                    ' skipped.
                    _C13_unid_W = TearOff.C13_unid
                End If
                Return _C13_unid_W
            End Get
        End Property
        ''' <summary>
        ''' It is Private, so code outside WhereClause reaches the cached parameter only through
        ''' C13_unid and cannot replace or reset it.
        ''' </summary>
        Private _C13_unid_W As WhereParameter = Nothing

        ''' <summary>
        ''' If any earlier column property has run on this clause, TearOff already exists, and this
        ''' getter adds only one factory call and one field write.
        ''' </summary>
        Public ReadOnly Property C14_unid() As WhereParameter
            Get
                If _C14_unid_W Is Nothing Then
                    _C14_unid_W = TearOff.C14_unid
                End If
                Return _C14_unid_W
            End Get
        End Property
        Private _C14_unid_W As WhereParameter = Nothing

        Public ReadOnly Property C15_unid() As WhereParameter
            Get
                If _C15_unid_W Is Nothing Then
                    _C15_unid_W = TearOff.C15_unid
                End If
                Return _C15_unid_W
            End Get
        End Property
        Private _C15_unid_W As WhereParameter = Nothing

        Public ReadOnly Property C16_unid() As WhereParameter
            Get
                If _C16_unid_W Is Nothing Then
                    _C16_unid_W = TearOff.C16_unid
                End If
                Return _C16_unid_W
            End Get
        End Property
        Private _C16_unid_W As WhereParameter = Nothing

        Public ReadOnly Property C17_unid() As WhereParameter
            Get
                If _C17_unid_W Is Nothing Then
                    _C17_unid_W = TearOff.C17_unid
                End If
                Return _C17_unid_W
            End Get
        End Property
        Private _C17_unid_W As WhereParameter = Nothing

        Public ReadOnly Property C18_unid() As WhereParameter
            Get
                If _C18_unid_W Is Nothing Then
                    _C18_unid_W = TearOff.C18_unid
                End If
                Return _C18_unid_W
            End Get
        End Property
        Private _C18_unid_W As WhereParameter = Nothing

        Public ReadOnly Property C19_unid() As WhereParameter
            Get
                If _C19_unid_W Is Nothing Then
                    _C19_unid_W = TearOff.C19_unid
                End If
                Return _C19_unid_W
            End Get
        End Property
        Private _C19_unid_W As WhereParameter = Nothing

        ''' <summary>
        ''' Two WhereClause objects each have their own _C20_unid_W. Reading C20_unid on both gives
        ''' two cached references, and a setting made through one clause is not seen when the other
        ''' is read.
        ''' </summary>
        Public ReadOnly Property C20_unid() As WhereParameter
            Get
                If _C20_unid_W Is Nothing Then
                    _C20_unid_W = TearOff.C20_unid
                End If
                Return _C20_unid_W
            End Get
        End Property
        Private _C20_unid_W As WhereParameter = Nothing

        Public ReadOnly Property C21_unid() As WhereParameter
            Get
                If _C21_unid_W Is Nothing Then
                    _C21_unid_W = TearOff.C21_unid
                End If
                Return _C21_unid_W
            End Get
        End Property
        Private _C21_unid_W As WhereParameter = Nothing

        Public ReadOnly Property C22_unid() As WhereParameter
            Get
                If _C22_unid_W Is Nothing Then
                    _C22_unid_W = TearOff.C22_unid
                End If
                Return _C22_unid_W
            End Get
        End Property
        Private _C22_unid_W As WhereParameter = Nothing

        Public ReadOnly Property C23_unid() As WhereParameter
            Get
                If _C23_unid_W Is Nothing Then
                    _C23_unid_W = TearOff.C23_unid
                End If
                Return _C23_unid_W
            End Get
        End Property
        Private _C23_unid_W As WhereParameter = Nothing

        Public ReadOnly Property C24_unid() As WhereParameter
            Get
                If _C24_unid_W Is Nothing Then
                    _C24_unid_W = TearOff.C24_unid
                End If
                Return _C24_unid_W
            End Get
        End Property
        Private _C24_unid_W As WhereParameter = Nothing

        Public ReadOnly Property C25_unid() As WhereParameter
            Get
                If _C25_unid_W Is Nothing Then
                    _C25_unid_W = TearOff.C25_unid
                End If
                Return _C25_unid_W
            End Get
        End Property
        Private _C25_unid_W As WhereParameter = Nothing

        ''' <summary>
        ''' Reading order between columns does not matter: C26_unid can be read before C12_unid.
        ''' Whichever column comes first creates the shared factory, and the rest reuse it.
        ''' </summary>
        Public ReadOnly Property C26_unid() As WhereParameter
            Get
                If _C26_unid_W Is Nothing Then
                    _C26_unid_W = TearOff.C26_unid
                End If
                Return _C26_unid_W
            End Get
        End Property
        Private _C26_unid_W As WhereParameter = Nothing

        Public ReadOnly Property C27_unid() As WhereParameter
            Get
                If _C27_unid_W Is Nothing Then
                    _C27_unid_W = TearOff.C27_unid
                End If
                Return _C27_unid_W
            End Get
        End Property
        Private _C27_unid_W As WhereParameter = Nothing

        Public ReadOnly Property C28_unid() As WhereParameter
            Get
                If _C28_unid_W Is Nothing Then
                    _C28_unid_W = TearOff.C28_unid
                End If
                Return _C28_unid_W
            End Get
        End Property
        Private _C28_unid_W As WhereParameter = Nothing

        Public ReadOnly Property C29_unid() As WhereParameter
            Get
                If _C29_unid_W Is Nothing Then
                    _C29_unid_W = TearOff.C29_unid
                End If
                Return _C29_unid_W
            End Get
        End Property
        Private _C29_unid_W As WhereParameter = Nothing

        ''' <summary>
        ''' C30_unid ends this numbered run of properties. The numbering resumes further down with
        ''' C1_unid to C11_unid, and then with the cache field for C31_unid.
        ''' </summary>
        Public ReadOnly Property C30_unid() As WhereParameter
            Get
                If _C30_unid_W Is Nothing Then
                    _C30_unid_W = TearOff.C30_unid
                End If
                Return _C30_unid_W
            End Get
        End Property
        Private _C30_unid_W As WhereParameter = Nothing

        ''' <summary>
        ''' This follows the same lazy pattern as the numbered columns. Reading Empresa_unid
        ''' creates only its own parameter and leaves every other cache field Nothing.
        ''' </summary>
        Public ReadOnly Property Empresa_unid() As WhereParameter
            Get
                If _Empresa_unid_W Is Nothing Then
                    ' Named columns go through the same factory as the numbered ones. Empresa_unid
                    ' and C12_unid read from one clause therefore share its single
                    ' TearOffWhereParameter.
                    _Empresa_unid_W = TearOff.Empresa_unid
                End If
                Return _Empresa_unid_W
            End Get
        End Property
        Private _Empresa_unid_W As WhereParameter = Nothing

        Public ReadOnly Property Prod_unid() As WhereParameter
            Get
                If _Prod_unid_W Is Nothing Then
                    _Prod_unid_W = TearOff.Prod_unid
                End If
                Return _Prod_unid_W
            End Get
        End Property
        Private _Prod_unid_W As WhereParameter = Nothing

        Public ReadOnly Property NumPer_unid() As WhereParameter
            Get
                If _NumPer_unid_W Is Nothing Then
                    _NumPer_unid_W = TearOff.NumPer_unid
                End If
                Return _NumPer_unid_W
            End Get
        End Property
        Private _NumPer_unid_W As WhereParameter = Nothing

        Public ReadOnly Property Obra_unid() As WhereParameter
            Get
                If _Obra_unid_W Is Nothing Then
                    _Obra_unid_W = TearOff.Obra_unid
                End If
                Return _Obra_unid_W
            End Get
        End Property
        Private _Obra_unid_W As WhereParameter = Nothing

        ''' <summary>
        ''' As with every column here, the first successful read fixes the instance. A condition set
        ''' on Qtde_unid stays attached to this clause until the clause itself is discarded.
        ''' </summary>
        Public ReadOnly Property Qtde_unid() As WhereParameter
            Get
                If _Qtde_unid_W Is Nothing Then
                    _Qtde_unid_W = TearOff.Qtde_unid
                End If
                Return _Qtde_unid_W
            End Get
        End Property
        Private _Qtde_unid_W As WhereParameter = Nothing

        Public ReadOnly Property Vendido_unid() As WhereParameter
            Get
                If _Vendido_unid_W Is Nothing Then
                    _Vendido_unid_W = TearOff.Vendido_unid
                End If
                Return _Vendido_unid_W
            End Get
        End Property
        Private _Vendido_unid_W As WhereParameter = Nothing

        ''' <summary>
        ''' VB names are case-insensitive, so the capital U in Codigo_Unid, unlike _unid elsewhere,
        ''' has no effect on binding. What matters is that the field and the TearOff member both
        ''' name this same column.
        ''' </summary>
        Public ReadOnly Property Codigo_Unid() As WhereParameter
            Get
                If _Codigo_Unid_W Is Nothing Then
                    _Codigo_Unid_W = TearOff.Codigo_Unid
                End If
                Return _Codigo_Unid_W
            End Get
        End Property
        Private _Codigo_Unid_W As WhereParameter = Nothing

        Public ReadOnly Property PorcentPr_Unid() As WhereParameter
            Get
                If _PorcentPr_Unid_W Is Nothing Then
                    _PorcentPr_Unid_W = TearOff.PorcentPr_Unid
                End If
                Return _PorcentPr_Unid_W
            End Get
        End Property
        Private _PorcentPr_Unid_W As WhereParameter = Nothing

        ''' <summary>
        ''' C1_unid to C11_unid come after the named columns here. Declaration order has no
        ''' effect, because each property reaches TearOff only when it is read.
        ''' </summary>
        Public ReadOnly Property C1_unid() As WhereParameter
            Get
                If _C1_unid_W Is Nothing Then
                    ' Same lookup as the C12_unid run. Nothing ties C1_unid's parameter to the
                    ' position of this property, only to the TearOff member it names.
                    _C1_unid_W = TearOff.C1_unid
                End If
                Return _C1_unid_W
            End Get
        End Property
        Private _C1_unid_W As WhereParameter = Nothing

        Public ReadOnly Property C2_unid() As WhereParameter
            Get
                If _C2_unid_W Is Nothing Then
                    _C2_unid_W = TearOff.C2_unid
                End If
                Return _C2_unid_W
            End Get
        End Property
        Private _C2_unid_W As WhereParameter = Nothing

        Public ReadOnly Property C3_unid() As WhereParameter
            Get
                If _C3_unid_W Is Nothing Then
                    _C3_unid_W = TearOff.C3_unid
                End If
                Return _C3_unid_W
            End Get
        End Property
        Private _C3_unid_W As WhereParameter = Nothing

        Public ReadOnly Property C4_unid() As WhereParameter
            Get
                If _C4_unid_W Is Nothing Then
                    _C4_unid_W = TearOff.C4_unid
                End If
                Return _C4_unid_W
            End Get
        End Property
        Private _C4_unid_W As WhereParameter = Nothing

        Public ReadOnly Property C5_unid() As WhereParameter
            Get
                If _C5_unid_W Is Nothing Then
                    _C5_unid_W = TearOff.C5_unid
                End If
                Return _C5_unid_W
            End Get
        End Property
        Private _C5_unid_W As WhereParameter = Nothing

        Public ReadOnly Property C6_unid() As WhereParameter
            Get
                If _C6_unid_W Is Nothing Then
                    _C6_unid_W = TearOff.C6_unid
                End If
                Return _C6_unid_W
            End Get
        End Property
        Private _C6_unid_W As WhereParameter = Nothing

        Public ReadOnly Property C7_unid() As WhereParameter
            Get
                If _C7_unid_W Is Nothing Then
                    _C7_unid_W = TearOff.C7_unid
                End If
                Return _C7_unid_W
            End Get
        End Property
        Private _C7_unid_W As WhereParameter = Nothing

        Public ReadOnly Property C8_unid() As WhereParameter
            Get
                If _C8_unid_W Is Nothing Then
                    _C8_unid_W = TearOff.C8_unid
                End If
                Return _C8_unid_W
            End Get
        End Property
        Private _C8_unid_W As WhereParameter = Nothing

        Public ReadOnly Property C9_unid() As WhereParameter
            Get
                If _C9_unid_W Is Nothing Then
                    _C9_unid_W = TearOff.C9_unid
                End If
                Return _C9_unid_W
            End Get
        End Property
        Private _C9_unid_W As WhereParameter = Nothing

        Public ReadOnly Property C10_unid() As WhereParameter
            Get
                If _C10_unid_W Is Nothing Then
                    _C10_unid_W = TearOff.C10_unid
                End If
                Return _C10_unid_W
            End Get
        End Property
        Private _C10_unid_W As WhereParameter = Nothing

        Public ReadOnly Property C11_unid() As WhereParameter
            Get
                If _C11_unid_W Is Nothing Then
                    _C11_unid_W = TearOff.C11_unid
                End If
                Return _C11_unid_W
            End Get
        End Property
        Private _C11_unid_W As WhereParameter = Nothing

        ''' <summary>
        ''' Each of these cache fields starts as Nothing, which the test-then-assign pattern above
        ''' reads as not yet fetched. A property that fills one keeps the same rules only if it
        ''' tests the field for Nothing before asking TearOff.
        ''' </summary>
        Private _C31_unid_W As WhereParameter = Nothing
        Private _C32_unid_W As WhereParameter = Nothing
        Private _C33_unid_W As WhereParameter = Nothing
        Private _C34_unid_W As WhereParameter = Nothing
        Private _C35_unid_W As WhereParameter = Nothing
        Private _C36_unid_W As WhereParameter = Nothing
        Private _C37_unid_W As WhereParameter = Nothing
        Private _C38_unid_W As WhereParameter = Nothing
        Private _C39_unid_W As WhereParameter = Nothing
        Private _C40_unid_W As WhereParameter = Nothing
        Private _C41_unid_W As WhereParameter = Nothing
        Private _C42_unid_W As WhereParameter = Nothing
        Private _C43_unid_W As WhereParameter = Nothing
        Private _C44_unid_W As WhereParameter = Nothing
        Private _C45_unid_W As WhereParameter = Nothing
        ''' <summary>
        ''' The named cache fields from Anexos_unid down mirror, one for one and in the same order,
        ''' the named Field properties in MyFields below.
        ''' </summary>
        Private _Anexos_unid_W As WhereParameter = Nothing
        Private _Identificador_unid_W As WhereParameter = Nothing
        Private _UsrCad_unid_W As WhereParameter = Nothing
        Private _DataCad_unid_W As WhereParameter = Nothing
        Private _ValPreco_unid_W As WhereParameter = Nothing
        Private _FracaoIdeal_unid_W As WhereParameter = Nothing
        Private _NumObe_unid_W As WhereParameter = Nothing
        Private _ObjEspelhoTop_unid_W As WhereParameter = Nothing
        Private _ObjEspelhoLeft_unid_W As WhereParameter = Nothing
        Private _PorcentComissao_unid_W As WhereParameter = Nothing
        Private _CodTipProd_unid_W As WhereParameter = Nothing
        Private _NumCategStatus_unid_W As WhereParameter = Nothing
        Private _FracaoIdealDecimal_unid_W As WhereParameter = Nothing
        Private _DataEntregaChaves_unid_W As WhereParameter = Nothing
        ''' <summary>
        ''' The long name is used as it stands. The lazy pattern only needs the field, its TearOff
        ''' member and its MyFields slot to agree on the exact column name.
        ''' </summary>
        Private _DataReconhecimentoReceitaMapa_unid_W As WhereParameter = Nothing
        Private _UnidadeVendidaDacao_unid_W As WhereParameter = Nothing

        ''' <summary>
        ''' This is the entity given to the constructor, kept as passed with no check for
        ''' Nothing.
        ''' </summary>
        Dim _entity As BusinessEntity

        ''' <summary>
        ''' Only the entity is stored here. No WhereParameter and no TearOffWhereParameter
        ''' exists until a property is read.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One TearOffWhereParameter serves every column property of this clause. Each
        ''' WhereClause builds its own, so two clauses never share cached parameters through it.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' It is created on first use rather than in the constructor. A clause whose
                ' column properties are never read never allocates one.
                If _tearOff Is Nothing Then
                    ' Passing Me gives the factory a reference back to this clause. The clause
                    ' keeps the factory in _tearOff, so both live as long as the clause does.
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                ' After the first read the same instance is returned. Every column parameter this
                ' clause caches therefore came from one factory, the one built with this clause
                ' passed in.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' This stays Nothing until TearOff is first read. Go through the TearOff property
        ''' rather than this field, or the lazy creation is skipped and callers see Nothing.
        ''' </summary>
        Dim _tearOff As TearOffWhereParameter
    End Class
#End Region

#Region "MyFields Class"
    Partial Private Class MyFields

        ''' <summary>
        ''' MyFields holds one ADO Field per column of the unit row. It is a Private nested
        ''' class, so only code inside _UnidadePer can reach these properties. Each
        ''' auto-property is Nothing until something assigns it, so a Field must be set before
        ''' its Value is read.
        ''' </summary>
        Public Property C12_unid As UAUADODB.Field

        ''' <summary>
        ''' Each property is read-write and has no logic. Assigning a new Field replaces the old
        ''' reference outright, and nothing in this class closes or releases the one it replaces.
        ''' </summary>
        Public Property C13_unid As UAUADODB.Field

        Public Property C14_unid As UAUADODB.Field

        Public Property C15_unid As UAUADODB.Field

        Public Property C16_unid As UAUADODB.Field

        Public Property C17_unid As UAUADODB.Field

        Public Property C18_unid As UAUADODB.Field

        Public Property C19_unid As UAUADODB.Field

        Public Property C20_unid As UAUADODB.Field

        Public Property C21_unid As UAUADODB.Field

        Public Property C22_unid As UAUADODB.Field

        Public Property C23_unid As UAUADODB.Field

        Public Property C24_unid As UAUADODB.Field

        Public Property C25_unid As UAUADODB.Field

        Public Property C26_unid As UAUADODB.Field

        Public Property C27_unid As UAUADODB.Field

        Public Property C28_unid As UAUADODB.Field

        Public Property C29_unid As UAUADODB.Field

        Public Property C30_unid As UAUADODB.Field

        ''' <summary>
        ''' C31_unid through C45_unid extend the numbered Field slots past C30_unid. WhereClause
        ''' declares a cache field for each column in this same range.
        ''' </summary>
        Public Property C31_unid As UAUADODB.Field

        Public Property C32_unid As UAUADODB.Field

        Public Property C33_unid As UAUADODB.Field

        Public Property C34_unid As UAUADODB.Field

        Public Property C35_unid As UAUADODB.Field

        Public Property C36_unid As UAUADODB.Field

        Public Property C37_unid As UAUADODB.Field

        Public Property C38_unid As UAUADODB.Field

        Public Property C39_unid As UAUADODB.Field

        Public Property C40_unid As UAUADODB.Field

        Public Property C41_unid As UAUADODB.Field

        Public Property C42_unid As UAUADODB.Field

        Public Property C43_unid As UAUADODB.Field

        Public Property C44_unid As UAUADODB.Field

        Public Property C45_unid As UAUADODB.Field

        ''' <summary>
        ''' Named columns follow the numbered ones. Each slot here has a same-named cache field in
        ''' WhereClause, so a column added to one list has a counterpart in the other.
        ''' </summary>
        Public Property Anexos_unid As UAUADODB.Field

        Public Property Identificador_unid As UAUADODB.Field

        Public Property UsrCad_unid As UAUADODB.Field

        Public Property DataCad_unid As UAUADODB.Field

        Public Property ValPreco_unid As UAUADODB.Field

        Public Property FracaoIdeal_unid As UAUADODB.Field

        Public Property NumObe_unid As UAUADODB.Field

        Public Property ObjEspelhoTop_unid As UAUADODB.Field

        Public Property ObjEspelhoLeft_unid As UAUADODB.Field

        Public Property PorcentComissao_unid As UAUADODB.Field

        Public Property CodTipProd_unid As UAUADODB.Field

        Public Property NumCategStatus_unid As UAUADODB.Field

        ''' <summary>
        ''' FracaoIdealDecimal_unid is a separate slot from FracaoIdeal_unid. The two hold different
        ''' Field references, and assigning one leaves the other Nothing.
        ''' </summary>
        Public Property FracaoIdealDecimal_unid As UAUADODB.Field

        Public Property DataEntregaChaves_unid As UAUADODB.Field

        Public Property DataReconhecimentoReceitaMapa_unid As UAUADODB.Field

        ''' <summary>
        ''' This is the last slot. Like every other one it starts as Nothing, so reading
        ''' UnidadeVendidaDacao_unid.Value before a Field is assigned raises a
        ''' NullReferenceException.
        ''' </summary>
        Public Property UnidadeVendidaDacao_unid As UAUADODB.Field

    End Class
#End Region

End Class
