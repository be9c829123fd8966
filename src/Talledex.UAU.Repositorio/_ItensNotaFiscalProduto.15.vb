' Builds equality filters on the item entity's query through two layers of a nested where-clause
' class. Each shown tear-off property creates a fresh WhereParameter for one column with the Equal
' operand. It registers that parameter with the owning entity's Query against its QuerySource,
' then returns it. The where-clause properties sit in front of the tear-off and keep what they got
' in a private field, so later reads return that stored object without going back to the tear-off.
' WhereClauseReset clears those fields and flushes the query's where parameters, so the next read
' of any property fetches and registers again.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ItensNotaFiscalProduto
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Binds the tear-off to one where clause. Every property reads Query and QuerySource
            ''' through this clause's _entity at the time of the read, so reading any property
            ''' throws if the clause or its entity is Nothing.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                ' Kept as a reference to the clause, so filters go to whichever entity the clause
                ' holds when a property is read, not when the tear-off was built.
                Me._clause = clause
            End Sub

#Region "WhereParameter TearOff's"
            ''' <summary>
            ''' Each read builds and registers a new parameter. Reading this property twice adds two
            ''' separate Empresa_infp filters, unlike the caching properties on the enclosing
            ''' WhereClause.
            ''' </summary>
            Public ReadOnly Property Empresa_infp() As WhereParameter
                Get
                    ' The name string and Parameters.Empresa_infp form a pair for one column.
                    ' Changing one without the other would attach a filter name to another
                    ' column's parameter. Equal is only the starting operand.
                    Dim where As WhereParameter = New WhereParameter("Empresa_infp", Parameters.Empresa_infp, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so just reading the property changes
                    ' the query, whether or not the caller uses the result.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' Returns the same instance that was just passed to AddWhereParemeter, so the
                    ' caller can go on configuring it.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same shape as Empresa_infp. A new Equal filter on NumNf_infp is built and registered
            ''' on every read and never reused.
            ''' </summary>
            Public ReadOnly Property NumNf_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumNf_infp", Parameters.NumNf_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Num_infp and NumNf_infp are different columns with different names and parameters,
            ''' so keep them apart when editing either getter.
            ''' </summary>
            Public ReadOnly Property Num_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Num_infp", Parameters.Num_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The string literal is the only place this getter names the NumProd_infp column, so
            ''' keep it in step with Parameters.NumProd_infp.
            ''' </summary>
            Public ReadOnly Property NumProd_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumProd_infp", Parameters.NumProd_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Even for this column the operand starts as Equal. Any other comparison must be set
            ''' by the caller on the returned parameter.
            ''' </summary>
            Public ReadOnly Property DescrProd_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DescrProd_infp", Parameters.DescrProd_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers an Unid_infp filter on each read, including reads made only to inspect the
            ''' returned object.
            ''' </summary>
            Public ReadOnly Property Unid_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Unid_infp", Parameters.Unid_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds the Qtde_infp filter without checking whether one is already on the query, so
            ''' repeated reads stack filters.
            ''' </summary>
            Public ReadOnly Property Qtde_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Qtde_infp", Parameters.Qtde_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds a ValUnit_infp filter to the entity's query under its QuerySource before
            ''' handing it back.
            ''' </summary>
            Public ReadOnly Property ValUnit_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValUnit_infp", Parameters.ValUnit_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The PorcDescProd_infp parameter is a new object on each read, so instances returned
            ''' earlier stay separate from later ones.
            ''' </summary>
            Public ReadOnly Property PorcDescProd_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcDescProd_infp", Parameters.PorcDescProd_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValTotProd_infp filter, created and registered in one step. There is no path that
            ''' returns a parameter without registering it.
            ''' </summary>
            Public ReadOnly Property ValTotProd_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTotProd_infp", Parameters.ValTotProd_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcIPI_Infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcIPI_Infp", Parameters.PorcIPI_Infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern as PorcIPI_Infp, but for ValIpi_infp with the lower-case suffix. The
            ''' two spellings must not be merged.
            ''' </summary>
            Public ReadOnly Property ValIpi_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValIpi_infp", Parameters.ValIpi_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers an IpiIncideICMS_infp equality filter each time the property is read.
            ''' </summary>
            Public ReadOnly Property IpiIncideICMS_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("IpiIncideICMS_infp", Parameters.IpiIncideICMS_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PorcICMS_Infp also uses the capital-I suffix in both the literal and the Parameters
            ''' reference.
            ''' </summary>
            Public ReadOnly Property PorcICMS_Infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcICMS_Infp", Parameters.PorcICMS_Infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds a PorcReduc_Infp filter against the entity's current QuerySource and adds it
            ''' to its Query.
            ''' </summary>
            Public ReadOnly Property PorcReduc_Infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcReduc_Infp", Parameters.PorcReduc_Infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValBaseIcms_Infp filter. Like every getter here, it has the side effect of
            ''' registration.
            ''' </summary>
            Public ReadOnly Property ValBaseIcms_Infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValBaseIcms_Infp", Parameters.ValBaseIcms_Infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValIcmsProd_infp is matched with Equal, and a fresh parameter is added to the query
            ''' per read.
            ''' </summary>
            Public ReadOnly Property ValIcmsProd_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValIcmsProd_infp", Parameters.ValIcmsProd_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Creates the St_infp filter and registers it before returning it to the caller.
            ''' </summary>
            Public ReadOnly Property St_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("St_infp", Parameters.St_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ClassFisc_infp equality filter. Reading this twice leaves two ClassFisc_infp entries
            ''' on the query.
            ''' </summary>
            Public ReadOnly Property ClassFisc_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ClassFisc_infp", Parameters.ClassFisc_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds and registers a ValOutras_infp filter through the clause's entity.
            ''' </summary>
            Public ReadOnly Property ValOutras_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValOutras_infp", Parameters.ValOutras_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValIsenta_infp filter, returned as the registered instance.
            ''' </summary>
            Public ReadOnly Property ValIsenta_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValIsenta_infp", Parameters.ValIsenta_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers an NCM_infp filter. The string must match the Parameters member name
            ''' letter for letter.
            ''' </summary>
            Public ReadOnly Property NCM_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NCM_infp", Parameters.NCM_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ExTIPI_infp filter, added to the query on every read.
            ''' </summary>
            Public ReadOnly Property ExTIPI_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ExTIPI_infp", Parameters.ExTIPI_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CFOP_infp equality filter, built anew each time.
            ''' </summary>
            Public ReadOnly Property CFOP_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CFOP_infp", Parameters.CFOP_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers an IVA_infp filter against the entity's QuerySource.
            ''' </summary>
            Public ReadOnly Property IVA_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("IVA_infp", Parameters.IVA_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read adds a new DebitaIPI_infp filter to the query.
            ''' </summary>
            Public ReadOnly Property DebitaIPI_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DebitaIPI_infp", Parameters.DebitaIPI_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PorcReducIPI_infp filter, created and registered in the getter.
            ''' </summary>
            Public ReadOnly Property PorcReducIPI_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcReducIPI_infp", Parameters.PorcReducIPI_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValBaseIPI_infp filter. Repeated reads stack duplicates because nothing is cached at
            ''' this level.
            ''' </summary>
            Public ReadOnly Property ValBaseIPI_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValBaseIPI_infp", Parameters.ValBaseIPI_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds the ValOutrasIPI_infp filter and adds it to the entity's query.
            ''' </summary>
            Public ReadOnly Property ValOutrasIPI_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValOutrasIPI_infp", Parameters.ValOutrasIPI_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValIsentaIPI_infp filter, registered before it is returned.
            ''' </summary>
            Public ReadOnly Property ValIsentaIPI_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValIsentaIPI_infp", Parameters.ValIsentaIPI_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds a ValFrete_infp equality filter on each read.
            ''' </summary>
            Public ReadOnly Property ValFrete_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValFrete_infp", Parameters.ValFrete_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValSeguro_infp filter, built and registered the same way as the other getters.
            ''' </summary>
            Public ReadOnly Property ValSeguro_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValSeguro_infp", Parameters.ValSeguro_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers a ValDespAcess_infp filter through _clause._entity.
            ''' </summary>
            Public ReadOnly Property ValDespAcess_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValDespAcess_infp", Parameters.ValDespAcess_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValDesconto_infp filter. A new parameter is added to the query each time the
            ''' property is touched.
            ''' </summary>
            Public ReadOnly Property ValDesconto_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValDesconto_infp", Parameters.ValDesconto_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValBaseICMSFrete_infp filter, created and registered in one read.
            ''' </summary>
            Public ReadOnly Property ValBaseICMSFrete_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValBaseICMSFrete_infp", Parameters.ValBaseICMSFrete_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds and registers the ValICMSFrete_infp filter.
            ''' </summary>
            Public ReadOnly Property ValICMSFrete_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValICMSFrete_infp", Parameters.ValICMSFrete_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValOutrasFrete_infp equality filter, added anew per read.
            ''' </summary>
            Public ReadOnly Property ValOutrasFrete_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValOutrasFrete_infp", Parameters.ValOutrasFrete_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers a ValIsentaFrete_infp filter on the entity's query.
            ''' </summary>
            Public ReadOnly Property ValIsentaFrete_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValIsentaFrete_infp", Parameters.ValIsentaFrete_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValBaseICMSSeguro_infp filter, registered against the current QuerySource.
            ''' </summary>
            Public ReadOnly Property ValBaseICMSSeguro_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValBaseICMSSeguro_infp", Parameters.ValBaseICMSSeguro_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read adds a fresh ValICMSSeguro_infp filter.
            ''' </summary>
            Public ReadOnly Property ValICMSSeguro_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValICMSSeguro_infp", Parameters.ValICMSSeguro_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValOutrasSeguro_infp filter, built and registered before being returned.
            ''' </summary>
            Public ReadOnly Property ValOutrasSeguro_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValOutrasSeguro_infp", Parameters.ValOutrasSeguro_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registers a ValIsentaSeguro_infp equality filter.
            ''' </summary>
            Public ReadOnly Property ValIsentaSeguro_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValIsentaSeguro_infp", Parameters.ValIsentaSeguro_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValBaseICMSDespAcess_infp filter, created anew on every read.
            ''' </summary>
            Public ReadOnly Property ValBaseICMSDespAcess_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValBaseICMSDespAcess_infp", Parameters.ValBaseICMSDespAcess_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Adds a ValICMSDespAcess_infp filter to the entity's query.
            ''' </summary>
            Public ReadOnly Property ValICMSDespAcess_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValICMSDespAcess_infp", Parameters.ValICMSDespAcess_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValOutrasDespAcess_infp filter, the same build-register-return sequence as every
            ''' getter above.
            ''' </summary>
            Public ReadOnly Property ValOutrasDespAcess_infp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValOutrasDespAcess_infp", Parameters.ValOutrasDespAcess_infp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set only by the constructor and read by every property. It is the sole link from the
            ''' tear-off to the entity's Query and QuerySource.
            ''' </summary>
            Private _clause As WhereClause
#End Region

        End Class
#End Region

        ''' <summary>
        ''' Cached wrapper over the tear-off. For example, three reads fetch from TearOff once and
        ''' return that one instance three times. After WhereClauseReset, a fourth read fetches
        ''' again.
        ''' </summary>
        Public ReadOnly Property ClassTribCBSReg_infp() As WhereParameter
            Get
                ' A Nothing field means nothing has been fetched since construction or since the
                ' last WhereClauseReset, and is the only condition that triggers a fetch.
                If _ClassTribCBSReg_infp_W Is Nothing Then
                    ' The tear-off property is read only here, on the first read after creation or
                    ' reset, and its result is kept for later reads.
                    _ClassTribCBSReg_infp_W = TearOff.ClassTribCBSReg_infp
                End If
                ' Later reads return the stored object untouched, so changes the caller made to it
                ' earlier are still there.
                Return _ClassTribCBSReg_infp_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern for NumCTCBSReg_infp: fetch from TearOff once, then reuse the field
        ''' until a reset.
        ''' </summary>
        Public ReadOnly Property NumCTCBSReg_infp() As WhereParameter
            Get
                If _NumCTCBSReg_infp_W Is Nothing Then
                    _NumCTCBSReg_infp_W = TearOff.NumCTCBSReg_infp
                End If
                Return _NumCTCBSReg_infp_W
            End Get
        End Property

        ''' <summary>
        ''' Caches the PorcCBSReg_infp parameter, so the tear-off is consulted only while the field
        ''' is Nothing.
        ''' </summary>
        Public ReadOnly Property PorcCBSReg_infp() As WhereParameter
            Get
                If _PorcCBSReg_infp_W Is Nothing Then
                    _PorcCBSReg_infp_W = TearOff.PorcCBSReg_infp
                End If
                Return _PorcCBSReg_infp_W
            End Get
        End Property

        ''' <summary>
        ''' PorcIBSUFReg_infp is fetched once and held in its own field, which WhereClauseReset
        ''' clears.
        ''' </summary>
        Public ReadOnly Property PorcIBSUFReg_infp() As WhereParameter
            Get
                If _PorcIBSUFReg_infp_W Is Nothing Then
                    _PorcIBSUFReg_infp_W = TearOff.PorcIBSUFReg_infp
                End If
                Return _PorcIBSUFReg_infp_W
            End Get
        End Property

        ''' <summary>
        ''' Lazily fetched PorcIBSMunicipioReg_infp parameter. Repeat reads return the held
        ''' instance.
        ''' </summary>
        Public ReadOnly Property PorcIBSMunicipioReg_infp() As WhereParameter
            Get
                If _PorcIBSMunicipioReg_infp_W Is Nothing Then
                    _PorcIBSMunicipioReg_infp_W = TearOff.PorcIBSMunicipioReg_infp
                End If
                Return _PorcIBSMunicipioReg_infp_W
            End Get
        End Property

        ''' <summary>
        ''' ValCBSReg_infp follows the same fetch-once pattern, and the field is reused until reset.
        ''' </summary>
        Public ReadOnly Property ValCBSReg_infp() As WhereParameter
            Get
                If _ValCBSReg_infp_W Is Nothing Then
                    _ValCBSReg_infp_W = TearOff.ValCBSReg_infp
                End If
                Return _ValCBSReg_infp_W
            End Get
        End Property

        ''' <summary>
        ''' Holds the ValIBSUFReg_infp parameter after its first fetch from TearOff.
        ''' </summary>
        Public ReadOnly Property ValIBSUFReg_infp() As WhereParameter
            Get
                If _ValIBSUFReg_infp_W Is Nothing Then
                    _ValIBSUFReg_infp_W = TearOff.ValIBSUFReg_infp
                End If
                Return _ValIBSUFReg_infp_W
            End Get
        End Property

        ''' <summary>
        ''' ValIBSMunicipioReg_infp is fetched once and then reused; its field is the last one
        ''' WhereClauseReset clears.
        ''' </summary>
        Public ReadOnly Property ValIBSMunicipioReg_infp() As WhereParameter
            Get
                If _ValIBSMunicipioReg_infp_W Is Nothing Then
                    _ValIBSMunicipioReg_infp_W = TearOff.ValIBSMunicipioReg_infp
                End If
                Return _ValIBSMunicipioReg_infp_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached fields, then flushes the query. Clearing the fields alone would not
        ''' touch the query. Without clearing them, each cached property would keep returning its
        ''' old instance and never go back to the tear-off.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Setting a field to Nothing makes the matching property's Is Nothing test pass again,
            ' so its next read goes back to the tear-off.
            _Empresa_infp_W = Nothing
            _NumNf_infp_W = Nothing
            _Num_infp_W = Nothing
            _NumProd_infp_W = Nothing
            _DescrProd_infp_W = Nothing
            _Unid_infp_W = Nothing
            _Qtde_infp_W = Nothing
            _ValUnit_infp_W = Nothing
            _PorcDescProd_infp_W = Nothing
            _ValTotProd_infp_W = Nothing
            _PorcIPI_Infp_W = Nothing
            _ValIpi_infp_W = Nothing
            _IpiIncideICMS_infp_W = Nothing
            _PorcICMS_Infp_W = Nothing
            _PorcReduc_Infp_W = Nothing
            _ValBaseIcms_Infp_W = Nothing
            _ValIcmsProd_infp_W = Nothing
            _St_infp_W = Nothing
            _ClassFisc_infp_W = Nothing
            _ValOutras_infp_W = Nothing
            _ValIsenta_infp_W = Nothing
            _NCM_infp_W = Nothing
            _ExTIPI_infp_W = Nothing
            _CFOP_infp_W = Nothing
            _IVA_infp_W = Nothing
            _DebitaIPI_infp_W = Nothing
            _PorcReducIPI_infp_W = Nothing
            _ValBaseIPI_infp_W = Nothing
            _ValOutrasIPI_infp_W = Nothing
            _ValIsentaIPI_infp_W = Nothing
            _ValFrete_infp_W = Nothing
            _ValSeguro_infp_W = Nothing
            _ValDespAcess_infp_W = Nothing
            _ValDesconto_infp_W = Nothing
            _ValBaseICMSFrete_infp_W = Nothing
            _ValICMSFrete_infp_W = Nothing
            _ValOutrasFrete_infp_W = Nothing
            _ValIsentaFrete_infp_W = Nothing
            _ValBaseICMSSeguro_infp_W = Nothing
            _ValICMSSeguro_infp_W = Nothing
            _ValOutrasSeguro_infp_W = Nothing
            _ValIsentaSeguro_infp_W = Nothing
            _ValBaseICMSDespAcess_infp_W = Nothing
            _ValICMSDespAcess_infp_W = Nothing
            _ValOutrasDespAcess_infp_W = Nothing
            _ValIsentaDespAcess_infp_W = Nothing
            _ValBaseICMSSub_infp_W = Nothing
            _ValICMSSub_infp_W = Nothing
            _PorcICMSSub_infp_W = Nothing
            _Tipo_infp_W = Nothing
            _NumSTPis_infp_W = Nothing
            _NumSTCofins_infp_W = Nothing
            _ValBasePisDebito_infp_W = Nothing
            _PorcPisDebito_infp_W = Nothing
            _ValPisDebito_infp_W = Nothing
            _ValBaseCofinsDebito_infp_W = Nothing
            _PorcCofinsDebito_infp_W = Nothing
            _ValCofinsDebito_infp_W = Nothing
            _CodigoEAN_infp_W = Nothing
            _ModalidadeBaseICMS_infp_W = Nothing
            _ModalidadeBaseICMSSub_infp_W = Nothing
            _PorcMargemICMSSub_infp_W = Nothing
            _PorcReducICMSSub_infp_W = Nothing
            _StIPI_infp_W = Nothing
            _MotivoDesoneracaoICMS_infp_W = Nothing
            _STPis_infp_W = Nothing
            _STCofins_infp_W = Nothing
            _NumSTIcms_infp_W = Nothing
            _ValTotBaseICMS_infp_W = Nothing
            _ValTotICMS_infp_W = Nothing
            _ValTotOutras_infp_W = Nothing
            _ValTotIsenta_infp_W = Nothing
            _CodNatOper_infp_W = Nothing
            _NumSTIpi_infp_W = Nothing
            _NumApi_infp_W = Nothing
            _CEST_infp_W = Nothing
            _NumCSOSN_infp_W = Nothing
            _CSOSN_infp_W = Nothing
            _OrigemProduto_infp_W = Nothing
            _PorcCreditoSimplesNacional_infp_W = Nothing
            _ValCreditoSimplesNacional_infp_W = Nothing
            _ValBaseIPIFrete_infp_W = Nothing
            _ValIPIFrete_infp_W = Nothing
            _ValOutrasIPIFrete_infp_W = Nothing
            _ValIsentaIPIFrete_infp_W = Nothing
            _ValBaseIPISeguro_infp_W = Nothing
            _ValIPISeguro_infp_W = Nothing
            _ValOutrasIPISeguro_infp_W = Nothing
            _ValIsentaIPISeguro_infp_W = Nothing
            _ValBaseIPIDespAcess_infp_W = Nothing
            _ValIPIDespAcess_infp_W = Nothing
            _ValOutrasIPIDespAcess_infp_W = Nothing
            _ValIsentaIPIDespAcess_infp_W = Nothing
            _ValTotBaseIPI_infp_W = Nothing
            _ValTotIPI_infp_W = Nothing
            _ValTotOutrasIPI_infp_W = Nothing
            _ValTotIsentaIPI_infp_W = Nothing
            _NumMscPlc_infp_W = Nothing
            _AnoPlc_infp_W = Nothing
            _ContaPlc_infp_W = Nothing
            _PorcICMSInter_infp_W = Nothing
            _PorcICMSUFDest_infp_W = Nothing
            _ValBaseICMSUFDest_infp_W = Nothing
            _ValICMSUFDest_infp_W = Nothing
            _PorcICMSDiferido_infp_W = Nothing
            _ValICMSDiferido_infp_W = Nothing
            _CodigoTbfi_infp_W = Nothing
            _ValCMSDesonerado_infp_W = Nothing
            _STCBS_infp_W = Nothing
            _NumSTCBS_infp_W = Nothing
            _ClassTribCBS_infp_W = Nothing
            _NumCTCBS_infp_W = Nothing
            _PorcCBS_infp_W = Nothing
            _PorcCBSEfetiva_infp_W = Nothing
            _PorcIBSUF_infp_W = Nothing
            _PorcIBSUFEfetiva_infp_W = Nothing
            _PorcIBSMunicipio_infp_W = Nothing
            _PorcIBSMunicipioEfetiva_infp_W = Nothing
            _ValBaseCBSIBS_infp_W = Nothing
            _ValCBS_infp_W = Nothing
            _ValIBSUF_infp_W = Nothing
            _ValIBSMunicipio_infp_W = Nothing
            _PorcentReducaoCBS_infp_W = Nothing
            _PorcentReducaoIBS_infp_W = Nothing
            _STCBSReg_infp_W = Nothing
            _NumSTCBSReg_infp_W = Nothing
            ' These eight Reg fields back the eight cached properties shown above. Clearing them
            ' lets each be fetched again after the flush.
            _ClassTribCBSReg_infp_W = Nothing
            _NumCTCBSReg_infp_W = Nothing
            _PorcCBSReg_infp_W = Nothing
            _PorcIBSUFReg_infp_W = Nothing
            _PorcIBSMunicipioReg_infp_W = Nothing
            _ValCBSReg_infp_W = Nothing
            _ValIBSUFReg_infp_W = Nothing
            _ValIBSMunicipioReg_infp_W = Nothing

            ' Runs after every field has been cleared. It is reached through _entity, so a clause
            ' without an entity throws here, after the fields have already been reset.
            Me._entity.Query.FlushWhereParameters()

        End Sub

    End Class

#End Region

End Class
