' Builds and caches the per-column join conditions that the Empresas entity's JoinClause exposes,
' on top of the SqlClientEntity data-access base. Each JoinClause column property asks TearOff for
' a condition the first time it is read and keeps it in a private field, so later reads return the
' same object. The nested TearOffJoinParameter wraps a JoinParameter and, for each column it
' covers, either returns the condition already stored under that column's bare name or creates one
' with the Igual operand and the table name "Empresas", registers it and returns it.
' AddJoinCondition builds a condition for any parameter, optionally qualified by another clause's
' alias. ClearJoinConditions empties both the collection and every cached field so the two never
' disagree.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _Empresas
    Inherits SqlClientEntity

#Region "JoinClause"

    Partial Public Class JoinClause


        ''' <summary>
        ''' Resets this clause to having no join conditions. The collection and the cached fields
        ''' must be cleared together. Each property getter below fetches again only when its field
        ''' is Nothing. A field left set after the Clear would therefore keep returning a condition
        ''' that JoinConditions no longer holds.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Emptied first; the assignments that follow only drop cached references and never
            ' touch the collection itself.
            Me._joinparameter.JoinConditions.Clear()
            ' Each _J field backs the read-only property of the same name. Setting it to Nothing
            ' makes that property's next read go back through TearOff for a condition.
            Me._Codigo_emp_J = Nothing
            Me._Desc_emp_J = Nothing
            Me._CGC_emp_J = Nothing
            Me._IE_emp_J = Nothing
            Me._Endereco_emp_J = Nothing
            Me._Setor_emp_J = Nothing
            Me._Cidade_emp_J = Nothing
            Me._UF_emp_J = Nothing
            Me._CEP_emp_J = Nothing
            Me._Fone_emp_J = Nothing
            Me._Fax_emp_J = Nothing
            Me._RedIcms_emp_J = Nothing
            Me._IpiIsenta_emp_J = Nothing
            Me._AtInat_emp_J = Nothing
            Me._CodEmPresaNet_emp_J = Nothing
            Me._Anexos_Emp_J = Nothing
            Me._InscrMunic_emp_J = Nothing
            Me._EmpresaFolha_emp_J = Nothing
            Me._NumCid_emp_J = Nothing
            Me._Email_emp_J = Nothing
            ' The resets are independent, so their order does not matter. Every cached column
            ' property in JoinClause needs its field reset here, or it would carry its old
            ' condition across a clear.
            Me._TipoInsc_emp_J = Nothing
            Me._NumEnd_emp_J = Nothing
            Me._OptSimples_emp_J = Nothing
            Me._QtdeSocio_Emp_J = Nothing
            Me._DDDFone_Emp_J = Nothing
            Me._DDDFax_Emp_J = Nothing
            Me._IncetivadorCultural_emp_J = Nothing
            Me._CodIdxCorrPat_Emp_J = Nothing
            Me._CodIdxIndPat_Emp_J = Nothing
            Me._DataSimples_emp_J = Nothing
            Me._InsNIRE_emp_J = Nothing
            Me._InsSuframa_emp_J = Nothing
            Me._NumBrr_emp_J = Nothing
            Me._NumLogr_emp_J = Nothing
            Me._CodPesEmpresa_emp_J = Nothing
            Me._CodGrupo_emp_J = Nothing
            ' Last of the resets; after this, no cached property still refers to a condition from
            ' before the clear.
            Me._NomeFantasia_emp_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the join condition for any column parameter, creating and registering it only if
        ''' no condition already exists under the same key. The key is the parameter name with its
        ''' "@" removed. When FromJoinClause is given, the key is qualified as "[alias].[column]"
        ''' with that clause's joined alias. The same column reached through two different clauses
        ''' therefore gives two separate entries. Operand defaults to Igual.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Igual) As JoinCondition

            ' The dictionary key for the condition, and also the name the new condition is built
            ' with.
            Dim Name As String

            ' With no source clause the key is the bare column name. This is the same form the
            ' TearOffJoinParameter properties use, so both paths meet on one entry when they work
            ' on the same JoinParameter.
            If FromJoinClause Is Nothing Then
                ' Replace strips every "@", not only a leading one. For example, a parameter named
                ' "@Codigo_emp" yields the key "Codigo_emp".
                Name = ColumnParameter.Name.Replace("@", "")
            Else
                ' Example: alias "E2" and parameter "@Codigo_emp" give "[E2].[Codigo_emp]". The
                ' alias is read directly from the other clause's _joinparameter, so FromJoinClause
                ' must already have one assigned or this line throws.
                Name = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' A repeat call with the same column and alias returns the existing condition
            ' unchanged. The Operand passed on that later call is ignored, so the first caller's
            ' operand wins.
            If Me._joinparameter.JoinConditions.ContainsKey(Name) Then
                Return Me._joinparameter.JoinConditions(Name)
            Else
                ' The TearOffJoinParameter properties pass a fixed Igual and "Empresas" as the
                ' last argument. This call passes the caller's Operand and Nothing as the last
                ' argument instead. If AddJoinCondition creates a bare-named entry first, later
                ' reads of the matching tear-off property return this condition.
                Dim jc As UAU.DAL.JoinCondition = New JoinCondition(Name, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Stored in this clause's own JoinParameter, the collection that
                ' ClearJoinConditions empties.
                Me._joinparameter.AddJoinCondition(jc)
                Return jc
            End If

        End Function

#Region "Codigo_emp"

        ''' <summary>
        ''' Returns the Codigo_emp join condition, taken from TearOff on first read and cached in
        ''' _Codigo_emp_J. Every later read returns that same object until ClearJoinConditions
        ''' resets the field, so changes made on it are still there on the next read.
        ''' </summary>
        Public ReadOnly Property Codigo_emp() As UAU.DAL.JoinCondition
            Get
                ' Nothing means the property has never been read, or has been cleared since its
                ' last read; only then is TearOff consulted.
                If Me._Codigo_emp_J Is Nothing Then
                    ' In this file, TearOffJoinParameter.Codigo_emp returns the existing
                    ' "Codigo_emp" entry of its JoinParameter when there is one. So a condition
                    ' already added under that key is reused rather than duplicated.
                    Me._Codigo_emp_J = TearOff.Codigo_emp
                End If
                Return Me._Codigo_emp_J
            End Get
        End Property

#End Region

#Region "Desc_emp"

        ''' <summary>
        ''' Same caching scheme as Codigo_emp, for Desc_emp. The field, the TearOff member and the
        ''' reset in ClearJoinConditions all share the column name, and a new column needs all three
        ''' kept in line.
        ''' </summary>
        Public ReadOnly Property Desc_emp() As UAU.DAL.JoinCondition
            Get
                If Me._Desc_emp_J Is Nothing Then
                    Me._Desc_emp_J = TearOff.Desc_emp
                End If
                Return Me._Desc_emp_J
            End Get
        End Property

#End Region

#Region "CGC_emp"

        ''' <summary>
        ''' Cached condition for CGC_emp. A first read adds the condition through TearOff, so
        ''' reading this property is enough to put the column into the clause's conditions.
        ''' </summary>
        Public ReadOnly Property CGC_emp() As UAU.DAL.JoinCondition
            Get
                If Me._CGC_emp_J Is Nothing Then
                    Me._CGC_emp_J = TearOff.CGC_emp
                End If
                Return Me._CGC_emp_J
            End Get
        End Property

#End Region

#Region "IE_emp"

        Public ReadOnly Property IE_emp() As UAU.DAL.JoinCondition
            Get
                If Me._IE_emp_J Is Nothing Then
                    Me._IE_emp_J = TearOff.IE_emp
                End If
                Return Me._IE_emp_J
            End Get
        End Property

#End Region

#Region "Endereco_emp"

        ''' <summary>
        ''' Cached condition for Endereco_emp; reading it twice yields one object, so configuring it
        ''' in two places affects the same join condition.
        ''' </summary>
        Public ReadOnly Property Endereco_emp() As UAU.DAL.JoinCondition
            Get
                If Me._Endereco_emp_J Is Nothing Then
                    Me._Endereco_emp_J = TearOff.Endereco_emp
                End If
                Return Me._Endereco_emp_J
            End Get
        End Property

#End Region

#Region "Setor_emp"

        Public ReadOnly Property Setor_emp() As UAU.DAL.JoinCondition
            Get
                If Me._Setor_emp_J Is Nothing Then
                    Me._Setor_emp_J = TearOff.Setor_emp
                End If
                Return Me._Setor_emp_J
            End Get
        End Property

#End Region

#Region "Cidade_emp"

        Public ReadOnly Property Cidade_emp() As UAU.DAL.JoinCondition
            Get
                If Me._Cidade_emp_J Is Nothing Then
                    Me._Cidade_emp_J = TearOff.Cidade_emp
                End If
                Return Me._Cidade_emp_J
            End Get
        End Property

#End Region

#Region "UF_emp"

        ''' <summary>
        ''' Cached condition for UF_emp. As with the other columns, the first read after
        ''' ClearJoinConditions fetches a condition anew instead of reusing the discarded one.
        ''' </summary>
        Public ReadOnly Property UF_emp() As UAU.DAL.JoinCondition
            Get
                If Me._UF_emp_J Is Nothing Then
                    Me._UF_emp_J = TearOff.UF_emp
                End If
                Return Me._UF_emp_J
            End Get
        End Property

#End Region

#Region "CEP_emp"

        Public ReadOnly Property CEP_emp() As UAU.DAL.JoinCondition
            Get
                If Me._CEP_emp_J Is Nothing Then
                    Me._CEP_emp_J = TearOff.CEP_emp
                End If
                Return Me._CEP_emp_J
            End Get
        End Property

#End Region

#Region "Fone_emp"

        Public ReadOnly Property Fone_emp() As UAU.DAL.JoinCondition
            Get
                If Me._Fone_emp_J Is Nothing Then
                    Me._Fone_emp_J = TearOff.Fone_emp
                End If
                Return Me._Fone_emp_J
            End Get
        End Property

#End Region

#Region "Fax_emp"

        Public ReadOnly Property Fax_emp() As UAU.DAL.JoinCondition
            Get
                If Me._Fax_emp_J Is Nothing Then
                    Me._Fax_emp_J = TearOff.Fax_emp
                End If
                Return Me._Fax_emp_J
            End Get
        End Property

#End Region

#Region "RedIcms_emp"

        ''' <summary>
        ''' Cached condition for RedIcms_emp. Its lookup key on the tear-off side is the literal
        ''' "RedIcms_emp", matching this property's name exactly.
        ''' </summary>
        Public ReadOnly Property RedIcms_emp() As UAU.DAL.JoinCondition
            Get
                If Me._RedIcms_emp_J Is Nothing Then
                    Me._RedIcms_emp_J = TearOff.RedIcms_emp
                End If
                Return Me._RedIcms_emp_J
            End Get
        End Property

#End Region

#Region "IpiIsenta_emp"

        Public ReadOnly Property IpiIsenta_emp() As UAU.DAL.JoinCondition
            Get
                If Me._IpiIsenta_emp_J Is Nothing Then
                    Me._IpiIsenta_emp_J = TearOff.IpiIsenta_emp
                End If
                Return Me._IpiIsenta_emp_J
            End Get
        End Property

#End Region

#Region "AtInat_emp"

        Public ReadOnly Property AtInat_emp() As UAU.DAL.JoinCondition
            Get
                If Me._AtInat_emp_J Is Nothing Then
                    Me._AtInat_emp_J = TearOff.AtInat_emp
                End If
                Return Me._AtInat_emp_J
            End Get
        End Property

#End Region

#Region "CodEmPresaNet_emp"

        ''' <summary>
        ''' Cached condition for CodEmPresaNet_emp. The mixed casing is kept identically in the
        ''' field, the TearOff member and the tear-off key.
        ''' </summary>
        Public ReadOnly Property CodEmPresaNet_emp() As UAU.DAL.JoinCondition
            Get
                If Me._CodEmPresaNet_emp_J Is Nothing Then
                    Me._CodEmPresaNet_emp_J = TearOff.CodEmPresaNet_emp
                End If
                Return Me._CodEmPresaNet_emp_J
            End Get
        End Property

#End Region

#Region "Anexos_Emp"

        ''' <summary>
        ''' Cached condition for Anexos_Emp. Unlike most columns here, the suffix is a capital
        ''' "Emp", and that spelling is used consistently through the field and the tear-off key.
        ''' </summary>
        Public ReadOnly Property Anexos_Emp() As UAU.DAL.JoinCondition
            Get
                If Me._Anexos_Emp_J Is Nothing Then
                    Me._Anexos_Emp_J = TearOff.Anexos_Emp
                End If
                Return Me._Anexos_Emp_J
            End Get
        End Property

#End Region

#Region "InscrMunic_emp"

        Public ReadOnly Property InscrMunic_emp() As UAU.DAL.JoinCondition
            Get
                If Me._InscrMunic_emp_J Is Nothing Then
                    Me._InscrMunic_emp_J = TearOff.InscrMunic_emp
                End If
                Return Me._InscrMunic_emp_J
            End Get
        End Property

#End Region

#Region "EmpresaFolha_emp"

        Public ReadOnly Property EmpresaFolha_emp() As UAU.DAL.JoinCondition
            Get
                If Me._EmpresaFolha_emp_J Is Nothing Then
                    Me._EmpresaFolha_emp_J = TearOff.EmpresaFolha_emp
                End If
                Return Me._EmpresaFolha_emp_J
            End Get
        End Property

#End Region

#Region "NumCid_emp"

        Public ReadOnly Property NumCid_emp() As UAU.DAL.JoinCondition
            Get
                If Me._NumCid_emp_J Is Nothing Then
                    Me._NumCid_emp_J = TearOff.NumCid_emp
                End If
                Return Me._NumCid_emp_J
            End Get
        End Property

#End Region

#Region "Email_emp"

        ''' <summary>
        ''' Cached condition for Email_emp; same first-read fetch, then the same object until the
        ''' field is reset.
        ''' </summary>
        Public ReadOnly Property Email_emp() As UAU.DAL.JoinCondition
            Get
                If Me._Email_emp_J Is Nothing Then
                    Me._Email_emp_J = TearOff.Email_emp
                End If
                Return Me._Email_emp_J
            End Get
        End Property

#End Region

#Region "TipoInsc_emp"

        Public ReadOnly Property TipoInsc_emp() As UAU.DAL.JoinCondition
            Get
                If Me._TipoInsc_emp_J Is Nothing Then
                    Me._TipoInsc_emp_J = TearOff.TipoInsc_emp
                End If
                Return Me._TipoInsc_emp_J
            End Get
        End Property

#End Region

#Region "NumEnd_emp"

        Public ReadOnly Property NumEnd_emp() As UAU.DAL.JoinCondition
            Get
                If Me._NumEnd_emp_J Is Nothing Then
                    Me._NumEnd_emp_J = TearOff.NumEnd_emp
                End If
                Return Me._NumEnd_emp_J
            End Get
        End Property

#End Region

#Region "OptSimples_emp"

        Public ReadOnly Property OptSimples_emp() As UAU.DAL.JoinCondition
            Get
                If Me._OptSimples_emp_J Is Nothing Then
                    Me._OptSimples_emp_J = TearOff.OptSimples_emp
                End If
                Return Me._OptSimples_emp_J
            End Get
        End Property

#End Region

#Region "QtdeSocio_Emp"

        ''' <summary>
        ''' Cached condition for QtdeSocio_Emp, one of the columns whose name ends in a capital
        ''' "Emp". The reset in ClearJoinConditions uses that same spelling.
        ''' </summary>
        Public ReadOnly Property QtdeSocio_Emp() As UAU.DAL.JoinCondition
            Get
                If Me._QtdeSocio_Emp_J Is Nothing Then
                    Me._QtdeSocio_Emp_J = TearOff.QtdeSocio_Emp
                End If
                Return Me._QtdeSocio_Emp_J
            End Get
        End Property

#End Region

#Region "DDDFone_Emp"

        Public ReadOnly Property DDDFone_Emp() As UAU.DAL.JoinCondition
            Get
                If Me._DDDFone_Emp_J Is Nothing Then
                    Me._DDDFone_Emp_J = TearOff.DDDFone_Emp
                End If
                Return Me._DDDFone_Emp_J
            End Get
        End Property

#End Region

#Region "DDDFax_Emp"

        Public ReadOnly Property DDDFax_Emp() As UAU.DAL.JoinCondition
            Get
                If Me._DDDFax_Emp_J Is Nothing Then
                    Me._DDDFax_Emp_J = TearOff.DDDFax_Emp
                End If
                Return Me._DDDFax_Emp_J
            End Get
        End Property

#End Region

#Region "IncetivadorCultural_emp"

        ''' <summary>
        ''' Cached condition for IncetivadorCultural_emp. The name is used exactly as spelled in the
        ''' field, the TearOff member and the tear-off key, so any rename has to change all of them
        ''' together.
        ''' </summary>
        Public ReadOnly Property IncetivadorCultural_emp() As UAU.DAL.JoinCondition
            Get
                If Me._IncetivadorCultural_emp_J Is Nothing Then
                    Me._IncetivadorCultural_emp_J = TearOff.IncetivadorCultural_emp
                End If
                Return Me._IncetivadorCultural_emp_J
            End Get
        End Property

#End Region

#Region "CodIdxCorrPat_Emp"

        Public ReadOnly Property CodIdxCorrPat_Emp() As UAU.DAL.JoinCondition
            Get
                If Me._CodIdxCorrPat_Emp_J Is Nothing Then
                    Me._CodIdxCorrPat_Emp_J = TearOff.CodIdxCorrPat_Emp
                End If
                Return Me._CodIdxCorrPat_Emp_J
            End Get
        End Property

#End Region

#Region "CodIdxIndPat_Emp"

        Public ReadOnly Property CodIdxIndPat_Emp() As UAU.DAL.JoinCondition
            Get
                If Me._CodIdxIndPat_Emp_J Is Nothing Then
                    Me._CodIdxIndPat_Emp_J = TearOff.CodIdxIndPat_Emp
                End If
                Return Me._CodIdxIndPat_Emp_J
            End Get
        End Property

#End Region

#Region "DataSimples_emp"

        ''' <summary>
        ''' Cached condition for DataSimples_emp; the Nothing check means a reset field is refilled
        ''' on the next read.
        ''' </summary>
        Public ReadOnly Property DataSimples_emp() As UAU.DAL.JoinCondition
            Get
                If Me._DataSimples_emp_J Is Nothing Then
                    Me._DataSimples_emp_J = TearOff.DataSimples_emp
                End If
                Return Me._DataSimples_emp_J
            End Get
        End Property

#End Region

#Region "InsNIRE_emp"

        Public ReadOnly Property InsNIRE_emp() As UAU.DAL.JoinCondition
            Get
                If Me._InsNIRE_emp_J Is Nothing Then
                    Me._InsNIRE_emp_J = TearOff.InsNIRE_emp
                End If
                Return Me._InsNIRE_emp_J
            End Get
        End Property

#End Region

#Region "InsSuframa_emp"

        ''' <summary>
        ''' Cached condition for InsSuframa_emp, filled from TearOff on first read like the columns
        ''' above.
        ''' </summary>
        Public ReadOnly Property InsSuframa_emp() As UAU.DAL.JoinCondition
            Get
                If Me._InsSuframa_emp_J Is Nothing Then
                    Me._InsSuframa_emp_J = TearOff.InsSuframa_emp
                End If
                Return Me._InsSuframa_emp_J
            End Get
        End Property

#End Region

#Region "NumBrr_emp"

        ''' <summary>
        ''' Cached condition for NumBrr_emp; behaves like every other column property, caching the
        ''' TearOff result in _NumBrr_emp_J.
        ''' </summary>
        Public ReadOnly Property NumBrr_emp() As UAU.DAL.JoinCondition
            Get
                If Me._NumBrr_emp_J Is Nothing Then
                    Me._NumBrr_emp_J = TearOff.NumBrr_emp
                End If
                Return Me._NumBrr_emp_J
            End Get
        End Property

#End Region

#Region "NumLogr_emp"

        Public ReadOnly Property NumLogr_emp() As UAU.DAL.JoinCondition
            Get
                If Me._NumLogr_emp_J Is Nothing Then
                    Me._NumLogr_emp_J = TearOff.NumLogr_emp
                End If
                Return Me._NumLogr_emp_J
            End Get
        End Property

#End Region

#Region "CodPesEmpresa_emp"

        ''' <summary>
        ''' Cached condition for CodPesEmpresa_emp, cleared along with the rest by
        ''' ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property CodPesEmpresa_emp() As UAU.DAL.JoinCondition
            Get
                If Me._CodPesEmpresa_emp_J Is Nothing Then
                    Me._CodPesEmpresa_emp_J = TearOff.CodPesEmpresa_emp
                End If
                Return Me._CodPesEmpresa_emp_J
            End Get
        End Property

#End Region

#Region "CodGrupo_emp"

        ''' <summary>
        ''' Cached condition for CodGrupo_emp; the first read goes through TearOff and every later
        ''' read returns the cached object.
        ''' </summary>
        Public ReadOnly Property CodGrupo_emp() As UAU.DAL.JoinCondition
            Get
                If Me._CodGrupo_emp_J Is Nothing Then
                    Me._CodGrupo_emp_J = TearOff.CodGrupo_emp
                End If
                Return Me._CodGrupo_emp_J
            End Get
        End Property

#End Region

#Region "NomeFantasia_emp"

        ''' <summary>
        ''' Cached condition for NomeFantasia_emp, the last column property. Its field is also the
        ''' last one reset in ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property NomeFantasia_emp() As UAU.DAL.JoinCondition
            Get
                If Me._NomeFantasia_emp_J Is Nothing Then
                    Me._NomeFantasia_emp_J = TearOff.NomeFantasia_emp
                End If
                Return Me._NomeFantasia_emp_J
            End Get
        End Property

#End Region

#Region "TearOffJoinParameter"

        <System.Runtime.InteropServices.ComVisible(False)> Partial Public Class TearOffJoinParameter

            ''' <summary>
            ''' The JoinParameter whose JoinConditions collection every property of this class reads
            ''' and adds to. Any other holder of the same JoinParameter sees the conditions created
            ''' here.
            ''' </summary>
            Private _clause As UAU.DAL.JoinParameter

            ''' <summary>
            ''' The clause is stored as given. If it is Nothing, construction still succeeds, and
            ''' the first property read throws when it dereferences JoinConditions.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

#Region "Codigo_emp"

            ''' <summary>
            ''' Returns the Codigo_emp condition, creating and registering it on first use. Repeated
            ''' reads, through this wrapper or anything else over the same JoinParameter, share the
            ''' one condition keyed "Codigo_emp". Unlike the JoinClause properties, this class keeps
            ''' no cache field of its own; the collection is the only store.
            ''' </summary>
            Public ReadOnly Property Codigo_emp() As UAU.DAL.JoinCondition
                Get
                    ' The lookup relies on each condition being stored under the name it was built
                    ' with. The literal here, in the indexer and in the constructor call must stay
                    ' the same string, or a read would miss the condition it added earlier and add
                    ' another.
                    If Me._clause.JoinConditions.ContainsKey("Codigo_emp") Then
                        Return Me._clause.JoinConditions("Codigo_emp")
                    Else
                        ' Built from Parameters.Codigo_emp with an empty third argument, the Igual
                        ' operand, False, Nothing and the table name "Empresas". Every tear-off
                        ' property in this class uses this same argument pattern apart from the
                        ' column name and parameter.
                        Dim jc As UAU.DAL.JoinCondition = New JoinCondition("Codigo_emp", Parameters.Codigo_emp, "", WhereParameter.Operand.Igual, False, Nothing, "Empresas")
                        ' Registered before being returned, so the ContainsKey check above
                        ' succeeds on the next read and no second condition is built.
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

#End Region

#Region "Desc_emp"

            ''' <summary>
            ''' Get-or-create for Desc_emp under the key "Desc_emp". It returns whatever condition
            ''' is already stored there, including one made by AddJoinCondition with a different
            ''' operand.
            ''' </summary>
            Public ReadOnly Property Desc_emp() As UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Desc_emp") Then
                        Return Me._clause.JoinConditions("Desc_emp")
                    Else
                        Dim jc As UAU.DAL.JoinCondition = New JoinCondition("Desc_emp", Parameters.Desc_emp, "", WhereParameter.Operand.Igual, False, Nothing, "Empresas")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

#End Region

#Region "CGC_emp"

            ''' <summary>
            ''' Get-or-create for CGC_emp. The first read changes the wrapped JoinParameter by
            ''' adding a condition, so even a read whose result is discarded leaves the column
            ''' registered.
            ''' </summary>
            Public ReadOnly Property CGC_emp() As UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CGC_emp") Then
                        Return Me._clause.JoinConditions("CGC_emp")
                    Else
                        Dim jc As UAU.DAL.JoinCondition = New JoinCondition("CGC_emp", Parameters.CGC_emp, "", WhereParameter.Operand.Igual, False, Nothing, "Empresas")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

#End Region

#Region "IE_emp"

            Public ReadOnly Property IE_emp() As UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("IE_emp") Then
                        Return Me._clause.JoinConditions("IE_emp")
                    Else
                        Dim jc As UAU.DAL.JoinCondition = New JoinCondition("IE_emp", Parameters.IE_emp, "", WhereParameter.Operand.Igual, False, Nothing, "Empresas")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

#End Region

#Region "Endereco_emp"

            ''' <summary>
            ''' Get-or-create for Endereco_emp, with the same fixed Igual operand and "Empresas"
            ''' table argument.
            ''' </summary>
            Public ReadOnly Property Endereco_emp() As UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Endereco_emp") Then
                        Return Me._clause.JoinConditions("Endereco_emp")
                    Else
                        Dim jc As UAU.DAL.JoinCondition = New JoinCondition("Endereco_emp", Parameters.Endereco_emp, "", WhereParameter.Operand.Igual, False, Nothing, "Empresas")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

#End Region

#Region "Setor_emp"

            Public ReadOnly Property Setor_emp() As UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Setor_emp") Then
                        Return Me._clause.JoinConditions("Setor_emp")
                    Else
                        Dim jc As UAU.DAL.JoinCondition = New JoinCondition("Setor_emp", Parameters.Setor_emp, "", WhereParameter.Operand.Igual, False, Nothing, "Empresas")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

#End Region

#Region "Cidade_emp"

            Public ReadOnly Property Cidade_emp() As UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Cidade_emp") Then
                        Return Me._clause.JoinConditions("Cidade_emp")
                    Else
                        Dim jc As UAU.DAL.JoinCondition = New JoinCondition("Cidade_emp", Parameters.Cidade_emp, "", WhereParameter.Operand.Igual, False, Nothing, "Empresas")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

#End Region

#Region "UF_emp"

            ''' <summary>
            ''' Get-or-create for UF_emp. After the wrapped JoinParameter's conditions are cleared,
            ''' the next read builds a fresh condition, because the key is gone.
            ''' </summary>
            Public ReadOnly Property UF_emp() As UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("UF_emp") Then
                        Return Me._clause.JoinConditions("UF_emp")
                    Else
                        Dim jc As UAU.DAL.JoinCondition = New JoinCondition("UF_emp", Parameters.UF_emp, "", WhereParameter.Operand.Igual, False, Nothing, "Empresas")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

#End Region

#Region "CEP_emp"

            Public ReadOnly Property CEP_emp() As UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CEP_emp") Then
                        Return Me._clause.JoinConditions("CEP_emp")
                    Else
                        Dim jc As UAU.DAL.JoinCondition = New JoinCondition("CEP_emp", Parameters.CEP_emp, "", WhereParameter.Operand.Igual, False, Nothing, "Empresas")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

#End Region

#Region "Fone_emp"

            Public ReadOnly Property Fone_emp() As UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Fone_emp") Then
                        Return Me._clause.JoinConditions("Fone_emp")
                    Else
                        Dim jc As UAU.DAL.JoinCondition = New JoinCondition("Fone_emp", Parameters.Fone_emp, "", WhereParameter.Operand.Igual, False, Nothing, "Empresas")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

#End Region

#Region "Fax_emp"

            Public ReadOnly Property Fax_emp() As UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Fax_emp") Then
                        Return Me._clause.JoinConditions("Fax_emp")
                    Else
                        Dim jc As UAU.DAL.JoinCondition = New JoinCondition("Fax_emp", Parameters.Fax_emp, "", WhereParameter.Operand.Igual, False, Nothing, "Empresas")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

#End Region

#Region "RedIcms_emp"

            ''' <summary>
            ''' Get-or-create for RedIcms_emp, keyed by the bare column name with no alias brackets.
            ''' Its key therefore differs from any alias-qualified key AddJoinCondition makes for
            ''' the same column.
            ''' </summary>
            Public ReadOnly Property RedIcms_emp() As UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("RedIcms_emp") Then
                        Return Me._clause.JoinConditions("RedIcms_emp")
                    Else
                        Dim jc As UAU.DAL.JoinCondition = New JoinCondition("RedIcms_emp", Parameters.RedIcms_emp, "", WhereParameter.Operand.Igual, False, Nothing, "Empresas")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

#End Region

#Region "IpiIsenta_emp"

            Public ReadOnly Property IpiIsenta_emp() As UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("IpiIsenta_emp") Then
                        Return Me._clause.JoinConditions("IpiIsenta_emp")
                    Else
                        Dim jc As UAU.DAL.JoinCondition = New JoinCondition("IpiIsenta_emp", Parameters.IpiIsenta_emp, "", WhereParameter.Operand.Igual, False, Nothing, "Empresas")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

#End Region

#Region "AtInat_emp"

            Public ReadOnly Property AtInat_emp() As UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("AtInat_emp") Then
                        Return Me._clause.JoinConditions("AtInat_emp")
                    Else
                        Dim jc As UAU.DAL.JoinCondition = New JoinCondition("AtInat_emp", Parameters.AtInat_emp, "", WhereParameter.Operand.Igual, False, Nothing, "Empresas")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

#End Region

#Region "CodEmPresaNet_emp"

            Public ReadOnly Property CodEmPresaNet_emp() As UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodEmPresaNet_emp") Then
                        Return Me._clause.JoinConditions("CodEmPresaNet_emp")
                    Else
                        Dim jc As UAU.DAL.JoinCondition = New JoinCondition("CodEmPresaNet_emp", Parameters.CodEmPresaNet_emp, "", WhereParameter.Operand.Igual, False, Nothing, "Empresas")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

#End Region

#Region "Anexos_Emp"

            ''' <summary>
            ''' Get-or-create for Anexos_Emp. The key keeps the capital "E" of the property's
            ''' spelling, and a caller building the same key by hand must match that spelling.
            ''' </summary>
            Public ReadOnly Property Anexos_Emp() As UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Anexos_Emp") Then
                        Return Me._clause.JoinConditions("Anexos_Emp")
                    Else
                        Dim jc As UAU.DAL.JoinCondition = New JoinCondition("Anexos_Emp", Parameters.Anexos_Emp, "", WhereParameter.Operand.Igual, False, Nothing, "Empresas")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

#End Region

#Region "InscrMunic_emp"

            Public ReadOnly Property InscrMunic_emp() As UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("InscrMunic_emp") Then
                        Return Me._clause.JoinConditions("InscrMunic_emp")
                    Else
                        Dim jc As UAU.DAL.JoinCondition = New JoinCondition("InscrMunic_emp", Parameters.InscrMunic_emp, "", WhereParameter.Operand.Igual, False, Nothing, "Empresas")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

#End Region

#Region "EmpresaFolha_emp"

            Public ReadOnly Property EmpresaFolha_emp() As UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("EmpresaFolha_emp") Then
                        Return Me._clause.JoinConditions("EmpresaFolha_emp")
                    Else
                        Dim jc As UAU.DAL.JoinCondition = New JoinCondition("EmpresaFolha_emp", Parameters.EmpresaFolha_emp, "", WhereParameter.Operand.Igual, False, Nothing, "Empresas")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

#End Region

#Region "NumCid_emp"

            ''' <summary>
            ''' Get-or-create for NumCid_emp; one condition per key, however many times the property
            ''' is read.
            ''' </summary>
            Public ReadOnly Property NumCid_emp() As UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("NumCid_emp") Then
                        Return Me._clause.JoinConditions("NumCid_emp")
                    Else
                        Dim jc As UAU.DAL.JoinCondition = New JoinCondition("NumCid_emp", Parameters.NumCid_emp, "", WhereParameter.Operand.Igual, False, Nothing, "Empresas")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

#End Region

#Region "Email_emp"

            Public ReadOnly Property Email_emp() As UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Email_emp") Then
                        Return Me._clause.JoinConditions("Email_emp")
                    Else
                        Dim jc As UAU.DAL.JoinCondition = New JoinCondition("Email_emp", Parameters.Email_emp, "", WhereParameter.Operand.Igual, False, Nothing, "Empresas")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

#End Region

#Region "TipoInsc_emp"

            Public ReadOnly Property TipoInsc_emp() As UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("TipoInsc_emp") Then
                        Return Me._clause.JoinConditions("TipoInsc_emp")
                    Else
                        Dim jc As UAU.DAL.JoinCondition = New JoinCondition("TipoInsc_emp", Parameters.TipoInsc_emp, "", WhereParameter.Operand.Igual, False, Nothing, "Empresas")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

#End Region

#Region "NumEnd_emp"

            ''' <summary>
            ''' Get-or-create for NumEnd_emp, paired with Parameters.NumEnd_emp as the column
            ''' parameter of the new condition.
            ''' </summary>
            Public ReadOnly Property NumEnd_emp() As UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("NumEnd_emp") Then
                        Return Me._clause.JoinConditions("NumEnd_emp")
                    Else
                        Dim jc As UAU.DAL.JoinCondition = New JoinCondition("NumEnd_emp", Parameters.NumEnd_emp, "", WhereParameter.Operand.Igual, False, Nothing, "Empresas")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

#End Region

#Region "OptSimples_emp"

            Public ReadOnly Property OptSimples_emp() As UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("OptSimples_emp") Then
                        Return Me._clause.JoinConditions("OptSimples_emp")
                    Else
                        Dim jc As UAU.DAL.JoinCondition = New JoinCondition("OptSimples_emp", Parameters.OptSimples_emp, "", WhereParameter.Operand.Igual, False, Nothing, "Empresas")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

#End Region

#Region "QtdeSocio_Emp"

            Public ReadOnly Property QtdeSocio_Emp() As UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("QtdeSocio_Emp") Then
                        Return Me._clause.JoinConditions("QtdeSocio_Emp")
                    Else
                        Dim jc As UAU.DAL.JoinCondition = New JoinCondition("QtdeSocio_Emp", Parameters.QtdeSocio_Emp, "", WhereParameter.Operand.Igual, False, Nothing, "Empresas")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

#End Region

#Region "DDDFone_Emp"

            ''' <summary>
            ''' Get-or-create for DDDFone_Emp. The key, parameter member and property share the
            ''' capital "Emp" suffix.
            ''' </summary>
            Public ReadOnly Property DDDFone_Emp() As UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DDDFone_Emp") Then
                        Return Me._clause.JoinConditions("DDDFone_Emp")
                    Else
                        Dim jc As UAU.DAL.JoinCondition = New JoinCondition("DDDFone_Emp", Parameters.DDDFone_Emp, "", WhereParameter.Operand.Igual, False, Nothing, "Empresas")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

#End Region

#Region "DDDFax_Emp"

            Public ReadOnly Property DDDFax_Emp() As UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DDDFax_Emp") Then
                        Return Me._clause.JoinConditions("DDDFax_Emp")
                    Else
                        Dim jc As UAU.DAL.JoinCondition = New JoinCondition("DDDFax_Emp", Parameters.DDDFax_Emp, "", WhereParameter.Operand.Igual, False, Nothing, "Empresas")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

#End Region

#Region "IncetivadorCultural_emp"

            ''' <summary>
            ''' Get-or-create for IncetivadorCultural_emp, keyed by that exact literal.
            ''' </summary>
            Public ReadOnly Property IncetivadorCultural_emp() As UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("IncetivadorCultural_emp") Then
                        Return Me._clause.JoinConditions("IncetivadorCultural_emp")
                    Else
                        Dim jc As UAU.DAL.JoinCondition = New JoinCondition("IncetivadorCultural_emp", Parameters.IncetivadorCultural_emp, "", WhereParameter.Operand.Igual, False, Nothing, "Empresas")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

#End Region

#Region "CodIdxCorrPat_Emp"

            Public ReadOnly Property CodIdxCorrPat_Emp() As UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodIdxCorrPat_Emp") Then
                        Return Me._clause.JoinConditions("CodIdxCorrPat_Emp")
                    Else
                        Dim jc As UAU.DAL.JoinCondition = New JoinCondition("CodIdxCorrPat_Emp", Parameters.CodIdxCorrPat_Emp, "", WhereParameter.Operand.Igual, False, Nothing, "Empresas")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

#End Region

#Region "CodIdxIndPat_Emp"

            Public ReadOnly Property CodIdxIndPat_Emp() As UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodIdxIndPat_Emp") Then
                        Return Me._clause.JoinConditions("CodIdxIndPat_Emp")
                    Else
                        Dim jc As UAU.DAL.JoinCondition = New JoinCondition("CodIdxIndPat_Emp", Parameters.CodIdxIndPat_Emp, "", WhereParameter.Operand.Igual, False, Nothing, "Empresas")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

#End Region

#Region "DataSimples_emp"

            ''' <summary>
            ''' Get-or-create for DataSimples_emp; any condition already stored under this key wins
            ''' over building a new one.
            ''' </summary>
            Public ReadOnly Property DataSimples_emp() As UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DataSimples_emp") Then
                        Return Me._clause.JoinConditions("DataSimples_emp")
                    Else
                        Dim jc As UAU.DAL.JoinCondition = New JoinCondition("DataSimples_emp", Parameters.DataSimples_emp, "", WhereParameter.Operand.Igual, False, Nothing, "Empresas")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

#End Region

#Region "InsNIRE_emp"

            ''' <summary>
            ''' Get-or-create for InsNIRE_emp, the last column this wrapper covers, built with the
            ''' same fixed Igual operand and "Empresas" table argument as the others.
            ''' </summary>
            Public ReadOnly Property InsNIRE_emp() As UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("InsNIRE_emp") Then
                        Return Me._clause.JoinConditions("InsNIRE_emp")
                    Else
                        Dim jc As UAU.DAL.JoinCondition = New JoinCondition("InsNIRE_emp", Parameters.InsNIRE_emp, "", WhereParameter.Operand.Igual, False, Nothing, "Empresas")
                        Me._clause.AddJoinCondition(jc)
                        Return jc
                    End If
                End Get
            End Property

#End Region


        End Class

#End Region

    End Class

#End Region

End Class
