' Builds join conditions on the DadosProcParam columns for the dynamic-query layer, with one typed
' property per column. TearOffJoinParameter wraps a JoinParameter. For each column it returns the
' JoinCondition already filed in that parameter's JoinConditions under the column name, or it
' creates an equality condition, registers it through AddJoinCondition and returns it. JoinClause
' exposes many of the same columns as properties that fetch the condition once from its TearOff
' member and then keep it in a per-instance field. JoinsProxy lets callers index joins by alias
' and hands back a new JoinClause around the matching entry, or Nothing when the alias is absent.
' The usual path is an alias lookup on JoinsProxy, then a JoinClause column property, then the
' TearOff member that supplies the condition.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Partial Public MustInherit Class _DadosProcParam
    Inherits SqlClientEntity
#Region "Join Clauses"

     Partial Public Class JoinClause


        ''' <summary>
        ''' ComVisible(False) keeps this wrapper out of COM type export. Its only state is the
        ''' single JoinParameter reference it receives. Two wrappers built over the same
        ''' JoinParameter therefore read from, and add to, the same JoinConditions collection.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter


            ''' <summary>
            ''' Stores the JoinParameter that every property below reads from and adds to. The
            ''' constructor does not check for Nothing. With a Nothing argument, the first property
            ''' read fails with a NullReferenceException when it touches JoinConditions.
            ''' </summary>
            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Shared target of every getter in this class. Conditions created by any getter are
            ''' stored in this object's collection, not in the wrapper. Discarding the wrapper
            ''' therefore leaves them attached to the JoinParameter.
            ''' </summary>
            Private _clause As Talledex.UAU.DAL.JoinParameter


            ''' <summary>
            ''' Get-or-create: returns the condition filed under "Empresa_ProcPar" if one is
            ''' present. Otherwise it builds one for that column with Operand.Equal and registers
            ''' it. Reading the property is not free of side effects: the first read on a given
            ''' JoinParameter adds a condition to it, even if the caller ignores the result.
            ''' </summary>
            Public ReadOnly Property Empresa_ProcPar() As Talledex.UAU.DAL.JoinCondition
                Get
                    ' ContainsKey and the indexer on the next line both use the literal column
                    ' name, and the same literal is the condition's first constructor argument.
                    ' Every getter in this class keeps these three copies identical, and a new
                    ' getter should do the same.
                    If Me._clause.JoinConditions.ContainsKey("Empresa_ProcPar") Then
                        ' Returns the stored object itself, not a copy. JoinCondition is a
                        ' reference type, as the Is Nothing tests in JoinClause show, so edits
                        ' made through the result change the registered condition.
                        Return Me._clause.JoinConditions("Empresa_ProcPar")
                    Else
                        ' Arguments, in order: the column name, the matching column member of
                        ' _DadosProcParam.Parameters, an empty string, Operand.Equal so the
                        ' comparison is equality, False, Nothing, and the literal
                        ' "DadosProcParam". Only the name and the Parameters member vary from
                        ' getter to getter.
                        Dim newObj As New Talledex.UAU.DAL.JoinCondition("Empresa_ProcPar", _DadosProcParam.Parameters.Empresa_ProcPar, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcParam")
                        ' Later reads depend on this registration. Without it, ContainsKey would
                        ' keep missing, each read would build a separate new condition, and none
                        ' of them would be attached to the JoinParameter.
                        Me._clause.AddJoinCondition(newObj)
                        ' The caller receives the same instance that was just registered, so a
                        ' first read and a later cached read refer to one object.
                        Return newObj
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Same get-or-create pattern keyed on "Obra_ProcPar". Example: on an empty collection
            ''' the first read misses and calls AddJoinCondition. Once the condition is filed under
            ''' "Obra_ProcPar", a second read takes the ContainsKey branch and returns it without
            ''' adding another.
            ''' </summary>
            Public ReadOnly Property Obra_ProcPar() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Obra_ProcPar") Then
                        Return Me._clause.JoinConditions("Obra_ProcPar")
                    Else
                        Dim newObj As New Talledex.UAU.DAL.JoinCondition("Obra_ProcPar", _DadosProcParam.Parameters.Obra_ProcPar, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcParam")
                        Me._clause.AddJoinCondition(newObj)
                        Return newObj
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "NumProc_ProcPar". Each column has its own key, so reading Empresa_ProcPar,
            ''' Obra_ProcPar and NumProc_ProcPar in turn asks for three separate conditions on the
            ''' same JoinParameter, all using equality.
            ''' </summary>
            Public ReadOnly Property NumProc_ProcPar() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("NumProc_ProcPar") Then
                        Return Me._clause.JoinConditions("NumProc_ProcPar")
                    Else
                        Dim newObj As New Talledex.UAU.DAL.JoinCondition("NumProc_ProcPar", _DadosProcParam.Parameters.NumProc_ProcPar, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcParam")
                        Me._clause.AddJoinCondition(newObj)
                        Return newObj
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The key string and the Parameters member are paired by hand here. If the column is
            ''' renamed, the literal in all three places and the Parameters member must change
            ''' together; otherwise lookups miss or point at the wrong column.
            ''' </summary>
            Public ReadOnly Property CasaDecQtde_ProcPar() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CasaDecQtde_ProcPar") Then
                        Return Me._clause.JoinConditions("CasaDecQtde_ProcPar")
                    Else
                        Dim newObj As New Talledex.UAU.DAL.JoinCondition("CasaDecQtde_ProcPar", _DadosProcParam.Parameters.CasaDecQtde_ProcPar, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcParam")
                        Me._clause.AddJoinCondition(newObj)
                        Return newObj
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "CasaDecPreco_ProcPar". No getter removes or replaces an entry, so these
            ''' properties can only add to the JoinParameter's collection, never shrink it.
            ''' </summary>
            Public ReadOnly Property CasaDecPreco_ProcPar() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CasaDecPreco_ProcPar") Then
                        Return Me._clause.JoinConditions("CasaDecPreco_ProcPar")
                    Else
                        Dim newObj As New Talledex.UAU.DAL.JoinCondition("CasaDecPreco_ProcPar", _DadosProcParam.Parameters.CasaDecPreco_ProcPar, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcParam")
                        Me._clause.AddJoinCondition(newObj)
                        Return newObj
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "CodDepartamento_ProcPar". If other code already filed a condition under
            ''' this key with a different operand, that object is returned as it is. The
            ''' Operand.Equal default applies only to conditions this getter creates itself.
            ''' </summary>
            Public ReadOnly Property CodDepartamento_ProcPar() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodDepartamento_ProcPar") Then
                        Return Me._clause.JoinConditions("CodDepartamento_ProcPar")
                    Else
                        Dim newObj As New Talledex.UAU.DAL.JoinCondition("CodDepartamento_ProcPar", _DadosProcParam.Parameters.CodDepartamento_ProcPar, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcParam")
                        Me._clause.AddJoinCondition(newObj)
                        Return newObj
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "ReterImposto_ProcPar". The arguments match the Empresa_ProcPar getter
            ''' except for the name and the Parameters member. A change to the shared defaults (the
            ''' empty string, False, Nothing) must be repeated in every getter.
            ''' </summary>
            Public ReadOnly Property ReterImposto_ProcPar() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ReterImposto_ProcPar") Then
                        Return Me._clause.JoinConditions("ReterImposto_ProcPar")
                    Else
                        Dim newObj As New Talledex.UAU.DAL.JoinCondition("ReterImposto_ProcPar", _DadosProcParam.Parameters.ReterImposto_ProcPar, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcParam")
                        Me._clause.AddJoinCondition(newObj)
                        Return newObj
                    End If
                End Get
            End Property

            Public ReadOnly Property TipoImposto_ProcPar() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("TipoImposto_ProcPar") Then
                        Return Me._clause.JoinConditions("TipoImposto_ProcPar")
                    Else
                        Dim newObj As New Talledex.UAU.DAL.JoinCondition("TipoImposto_ProcPar", _DadosProcParam.Parameters.TipoImposto_ProcPar, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcParam")
                        Me._clause.AddJoinCondition(newObj)
                        Return newObj
                    End If
                End Get
            End Property

            Public ReadOnly Property Aliquota_ProcPar() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Aliquota_ProcPar") Then
                        Return Me._clause.JoinConditions("Aliquota_ProcPar")
                    Else
                        Dim newObj As New Talledex.UAU.DAL.JoinCondition("Aliquota_ProcPar", _DadosProcParam.Parameters.Aliquota_ProcPar, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcParam")
                        Me._clause.AddJoinCondition(newObj)
                        Return newObj
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "DataBaseImposto_ProcPar". Both the lookup and the add go through _clause,
            ''' so a first read here affects only the wrapped JoinParameter and never any other.
            ''' </summary>
            Public ReadOnly Property DataBaseImposto_ProcPar() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DataBaseImposto_ProcPar") Then
                        Return Me._clause.JoinConditions("DataBaseImposto_ProcPar")
                    Else
                        Dim newObj As New Talledex.UAU.DAL.JoinCondition("DataBaseImposto_ProcPar", _DadosProcParam.Parameters.DataBaseImposto_ProcPar, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcParam")
                        Me._clause.AddJoinCondition(newObj)
                        Return newObj
                    End If
                End Get
            End Property

            Public ReadOnly Property Protocolo_ProcPar() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Protocolo_ProcPar") Then
                        Return Me._clause.JoinConditions("Protocolo_ProcPar")
                    Else
                        Dim newObj As New Talledex.UAU.DAL.JoinCondition("Protocolo_ProcPar", _DadosProcParam.Parameters.Protocolo_ProcPar, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcParam")
                        Me._clause.AddJoinCondition(newObj)
                        Return newObj
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "Adiantamento_ProcPar". This and the getters after it have same-named
            ''' cached counterparts on JoinClause further down the file.
            ''' </summary>
            Public ReadOnly Property Adiantamento_ProcPar() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Adiantamento_ProcPar") Then
                        Return Me._clause.JoinConditions("Adiantamento_ProcPar")
                    Else
                        Dim newObj As New Talledex.UAU.DAL.JoinCondition("Adiantamento_ProcPar", _DadosProcParam.Parameters.Adiantamento_ProcPar, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcParam")
                        Me._clause.AddJoinCondition(newObj)
                        Return newObj
                    End If
                End Get
            End Property

            Public ReadOnly Property TipoFolha_ProcPar() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("TipoFolha_ProcPar") Then
                        Return Me._clause.JoinConditions("TipoFolha_ProcPar")
                    Else
                        Dim newObj As New Talledex.UAU.DAL.JoinCondition("TipoFolha_ProcPar", _DadosProcParam.Parameters.TipoFolha_ProcPar, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcParam")
                        Me._clause.AddJoinCondition(newObj)
                        Return newObj
                    End If
                End Get
            End Property

            Public ReadOnly Property PorcJuro_ProcPar() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("PorcJuro_ProcPar") Then
                        Return Me._clause.JoinConditions("PorcJuro_ProcPar")
                    Else
                        Dim newObj As New Talledex.UAU.DAL.JoinCondition("PorcJuro_ProcPar", _DadosProcParam.Parameters.PorcJuro_ProcPar, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcParam")
                        Me._clause.AddJoinCondition(newObj)
                        Return newObj
                    End If
                End Get
            End Property

            Public ReadOnly Property PorcMulta_ProcPar() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("PorcMulta_ProcPar") Then
                        Return Me._clause.JoinConditions("PorcMulta_ProcPar")
                    Else
                        Dim newObj As New Talledex.UAU.DAL.JoinCondition("PorcMulta_ProcPar", _DadosProcParam.Parameters.PorcMulta_ProcPar, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcParam")
                        Me._clause.AddJoinCondition(newObj)
                        Return newObj
                    End If
                End Get
            End Property

            Public ReadOnly Property TipoJuro_ProcPar() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("TipoJuro_ProcPar") Then
                        Return Me._clause.JoinConditions("TipoJuro_ProcPar")
                    Else
                        Dim newObj As New Talledex.UAU.DAL.JoinCondition("TipoJuro_ProcPar", _DadosProcParam.Parameters.TipoJuro_ProcPar, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcParam")
                        Me._clause.AddJoinCondition(newObj)
                        Return newObj
                    End If
                End Get
            End Property

            Public ReadOnly Property QtdeParcelas_ProcPar() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("QtdeParcelas_ProcPar") Then
                        Return Me._clause.JoinConditions("QtdeParcelas_ProcPar")
                    Else
                        Dim newObj As New Talledex.UAU.DAL.JoinCondition("QtdeParcelas_ProcPar", _DadosProcParam.Parameters.QtdeParcelas_ProcPar, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcParam")
                        Me._clause.AddJoinCondition(newObj)
                        Return newObj
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "Retroagir_ProcPar". Like all the getters, it runs the dictionary check on
            ''' every call and keeps no cache of its own; caching happens only in JoinClause.
            ''' </summary>
            Public ReadOnly Property Retroagir_ProcPar() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Retroagir_ProcPar") Then
                        Return Me._clause.JoinConditions("Retroagir_ProcPar")
                    Else
                        Dim newObj As New Talledex.UAU.DAL.JoinCondition("Retroagir_ProcPar", _DadosProcParam.Parameters.Retroagir_ProcPar, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcParam")
                        Me._clause.AddJoinCondition(newObj)
                        Return newObj
                    End If
                End Get
            End Property

            Public ReadOnly Property NumCsf_ProcPar() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("NumCsf_ProcPar") Then
                        Return Me._clause.JoinConditions("NumCsf_ProcPar")
                    Else
                        Dim newObj As New Talledex.UAU.DAL.JoinCondition("NumCsf_ProcPar", _DadosProcParam.Parameters.NumCsf_ProcPar, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcParam")
                        Me._clause.AddJoinCondition(newObj)
                        Return newObj
                    End If
                End Get
            End Property

            Public ReadOnly Property NumCidPracaPgto_ProcPar() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("NumCidPracaPgto_ProcPar") Then
                        Return Me._clause.JoinConditions("NumCidPracaPgto_ProcPar")
                    Else
                        Dim newObj As New Talledex.UAU.DAL.JoinCondition("NumCidPracaPgto_ProcPar", _DadosProcParam.Parameters.NumCidPracaPgto_ProcPar, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcParam")
                        Me._clause.AddJoinCondition(newObj)
                        Return newObj
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "ChaveNFe_ProcPar". A read after the condition is registered is a pure
            ''' lookup that allocates nothing new.
            ''' </summary>
            Public ReadOnly Property ChaveNFe_ProcPar() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ChaveNFe_ProcPar") Then
                        Return Me._clause.JoinConditions("ChaveNFe_ProcPar")
                    Else
                        Dim newObj As New Talledex.UAU.DAL.JoinCondition("ChaveNFe_ProcPar", _DadosProcParam.Parameters.ChaveNFe_ProcPar, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcParam")
                        Me._clause.AddJoinCondition(newObj)
                        Return newObj
                    End If
                End Get
            End Property

            Public ReadOnly Property StatusNFe_ProcPar() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("StatusNFe_ProcPar") Then
                        Return Me._clause.JoinConditions("StatusNFe_ProcPar")
                    Else
                        Dim newObj As New Talledex.UAU.DAL.JoinCondition("StatusNFe_ProcPar", _DadosProcParam.Parameters.StatusNFe_ProcPar, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcParam")
                        Me._clause.AddJoinCondition(newObj)
                        Return newObj
                    End If
                End Get
            End Property

            Public ReadOnly Property EmpresaProcPaiReemb_ProcPar() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("EmpresaProcPaiReemb_ProcPar") Then
                        Return Me._clause.JoinConditions("EmpresaProcPaiReemb_ProcPar")
                    Else
                        Dim newObj As New Talledex.UAU.DAL.JoinCondition("EmpresaProcPaiReemb_ProcPar", _DadosProcParam.Parameters.EmpresaProcPaiReemb_ProcPar, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcParam")
                        Me._clause.AddJoinCondition(newObj)
                        Return newObj
                    End If
                End Get
            End Property

            Public ReadOnly Property ObraProcPaiReemb_ProcPar() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ObraProcPaiReemb_ProcPar") Then
                        Return Me._clause.JoinConditions("ObraProcPaiReemb_ProcPar")
                    Else
                        Dim newObj As New Talledex.UAU.DAL.JoinCondition("ObraProcPaiReemb_ProcPar", _DadosProcParam.Parameters.ObraProcPaiReemb_ProcPar, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcParam")
                        Me._clause.AddJoinCondition(newObj)
                        Return newObj
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Keyed on "NumProcPaiReemb_ProcPar". It forms a group with
            ''' EmpresaProcPaiReemb_ProcPar and ObraProcPaiReemb_ProcPar, and each of the three is
            ''' created only when its own property is read.
            ''' </summary>
            Public ReadOnly Property NumProcPaiReemb_ProcPar() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("NumProcPaiReemb_ProcPar") Then
                        Return Me._clause.JoinConditions("NumProcPaiReemb_ProcPar")
                    Else
                        Dim newObj As New Talledex.UAU.DAL.JoinCondition("NumProcPaiReemb_ProcPar", _DadosProcParam.Parameters.NumProcPaiReemb_ProcPar, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcParam")
                        Me._clause.AddJoinCondition(newObj)
                        Return newObj
                    End If
                End Get
            End Property

            ''' <summary>
            ''' This key literal has a lowercase "procpar" suffix, unlike most keys here. VB ignores
            ''' case in identifiers, but the string lookup uses the collection's comparer, so the
            ''' key must keep the spelling under which the condition was filed.
            ''' </summary>
            Public ReadOnly Property ApropDataPgto_procpar() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ApropDataPgto_procpar") Then
                        Return Me._clause.JoinConditions("ApropDataPgto_procpar")
                    Else
                        Dim newObj As New Talledex.UAU.DAL.JoinCondition("ApropDataPgto_procpar", _DadosProcParam.Parameters.ApropDataPgto_procpar, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcParam")
                        Me._clause.AddJoinCondition(newObj)
                        Return newObj
                    End If
                End Get
            End Property

            Public ReadOnly Property ObservacaoErro_ProcPar() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ObservacaoErro_ProcPar") Then
                        Return Me._clause.JoinConditions("ObservacaoErro_ProcPar")
                    Else
                        Dim newObj As New Talledex.UAU.DAL.JoinCondition("ObservacaoErro_ProcPar", _DadosProcParam.Parameters.ObservacaoErro_ProcPar, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcParam")
                        Me._clause.AddJoinCondition(newObj)
                        Return newObj
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Another key with the lowercase "procpar" suffix. Keep the key literal and the first
            ''' constructor argument in exactly this spelling.
            ''' </summary>
            Public ReadOnly Property NumCimp_procpar() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("NumCimp_procpar") Then
                        Return Me._clause.JoinConditions("NumCimp_procpar")
                    Else
                        Dim newObj As New Talledex.UAU.DAL.JoinCondition("NumCimp_procpar", _DadosProcParam.Parameters.NumCimp_procpar, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcParam")
                        Me._clause.AddJoinCondition(newObj)
                        Return newObj
                    End If
                End Get
            End Property
            ''' <summary>
            ''' Keyed on "MedicaoZero_ProcPar". It behaves the same as the getters above it: check,
            ''' return the stored condition, or create, register and return one.
            ''' </summary>
            Public ReadOnly Property MedicaoZero_ProcPar() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("MedicaoZero_ProcPar") Then
                        Return Me._clause.JoinConditions("MedicaoZero_ProcPar")
                    Else
                        Dim newObj As New Talledex.UAU.DAL.JoinCondition("MedicaoZero_ProcPar", _DadosProcParam.Parameters.MedicaoZero_ProcPar, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcParam")
                        Me._clause.AddJoinCondition(newObj)
                        Return newObj
                    End If
                End Get
            End Property

            Public ReadOnly Property StatusReemb_ProcPar() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("StatusReemb_ProcPar") Then
                        Return Me._clause.JoinConditions("StatusReemb_ProcPar")
                    Else
                        Dim newObj As New Talledex.UAU.DAL.JoinCondition("StatusReemb_ProcPar", _DadosProcParam.Parameters.StatusReemb_ProcPar, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcParam")
                        Me._clause.AddJoinCondition(newObj)
                        Return newObj
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Last getter in this class. A new column needs the same steps: a key check, the
            ''' indexer with the same key, and creation with its own Parameters member followed by
            ''' AddJoinCondition.
            ''' </summary>
            Public ReadOnly Property Frete_ProcPar() As Talledex.UAU.DAL.JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Frete_ProcPar") Then
                        Return Me._clause.JoinConditions("Frete_ProcPar")
                    Else
                        Dim newObj As New Talledex.UAU.DAL.JoinCondition("Frete_ProcPar", _DadosProcParam.Parameters.Frete_ProcPar, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcParam")
                        Me._clause.AddJoinCondition(newObj)
                        Return newObj
                    End If
                End Get
            End Property


        End Class

        ''' <summary>
        ''' Lazy cache: the first read gets the condition from TearOff and keeps it in
        ''' _Adiantamento_ProcPar_J. Later reads on this JoinClause return the field without going
        ''' back to TearOff. Example: two reads on one instance make one TearOff call and return the
        ''' same object. A new JoinClause starts with an empty field and asks TearOff again.
        ''' </summary>
        Public ReadOnly Property Adiantamento_ProcPar() As Talledex.UAU.DAL.JoinCondition
            Get
                ' Nothing in the field means the condition has not been fetched yet. The field is
                ' never reset in this file, so once filled it keeps the same condition for the
                ' life of this JoinClause.
                If Me._Adiantamento_ProcPar_J Is Nothing Then
                    Me._Adiantamento_ProcPar_J = TearOff.Adiantamento_ProcPar
                End If

                Return Me._Adiantamento_ProcPar_J
            End Get
        End Property

        ''' <summary>
        ''' Same lazy cache for TipoFolha_ProcPar, using _TipoFolha_ProcPar_J. Each column has its
        ''' own field, so reading one column never fills another column's cache.
        ''' </summary>
        Public ReadOnly Property TipoFolha_ProcPar() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._TipoFolha_ProcPar_J Is Nothing Then
                    Me._TipoFolha_ProcPar_J = TearOff.TipoFolha_ProcPar
                End If

                Return Me._TipoFolha_ProcPar_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _PorcJuro_ProcPar_J. Only reading the property triggers the TearOff call;
        ''' columns that are never read are never fetched.
        ''' </summary>
        Public ReadOnly Property PorcJuro_ProcPar() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._PorcJuro_ProcPar_J Is Nothing Then
                    Me._PorcJuro_ProcPar_J = TearOff.PorcJuro_ProcPar
                End If

                Return Me._PorcJuro_ProcPar_J
            End Get
        End Property

        Public ReadOnly Property PorcMulta_ProcPar() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._PorcMulta_ProcPar_J Is Nothing Then
                    Me._PorcMulta_ProcPar_J = TearOff.PorcMulta_ProcPar
                End If

                Return Me._PorcMulta_ProcPar_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _TipoJuro_ProcPar_J. The Is Nothing test is the only guard, so if TearOff
        ''' returned Nothing, every later read would call TearOff again.
        ''' </summary>
        Public ReadOnly Property TipoJuro_ProcPar() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._TipoJuro_ProcPar_J Is Nothing Then
                    Me._TipoJuro_ProcPar_J = TearOff.TipoJuro_ProcPar
                End If

                Return Me._TipoJuro_ProcPar_J
            End Get
        End Property

        Public ReadOnly Property QtdeParcelas_ProcPar() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._QtdeParcelas_ProcPar_J Is Nothing Then
                    Me._QtdeParcelas_ProcPar_J = TearOff.QtdeParcelas_ProcPar
                End If

                Return Me._QtdeParcelas_ProcPar_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _Retroagir_ProcPar_J, following the same pattern as the other JoinClause
        ''' properties: check the field, fill it from TearOff if empty, return the field.
        ''' </summary>
        Public ReadOnly Property Retroagir_ProcPar() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Retroagir_ProcPar_J Is Nothing Then
                    Me._Retroagir_ProcPar_J = TearOff.Retroagir_ProcPar
                End If

                Return Me._Retroagir_ProcPar_J
            End Get
        End Property

        Public ReadOnly Property NumCsf_ProcPar() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._NumCsf_ProcPar_J Is Nothing Then
                    Me._NumCsf_ProcPar_J = TearOff.NumCsf_ProcPar
                End If

                Return Me._NumCsf_ProcPar_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _NumCidPracaPgto_ProcPar_J. The property only reads, so the returned condition
        ''' is whatever TearOff supplied on the first read.
        ''' </summary>
        Public ReadOnly Property NumCidPracaPgto_ProcPar() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._NumCidPracaPgto_ProcPar_J Is Nothing Then
                    Me._NumCidPracaPgto_ProcPar_J = TearOff.NumCidPracaPgto_ProcPar
                End If

                Return Me._NumCidPracaPgto_ProcPar_J
            End Get
        End Property

        Public ReadOnly Property ChaveNFe_ProcPar() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ChaveNFe_ProcPar_J Is Nothing Then
                    Me._ChaveNFe_ProcPar_J = TearOff.ChaveNFe_ProcPar
                End If

                Return Me._ChaveNFe_ProcPar_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _StatusNFe_ProcPar_J. Because the cache keeps a reference, later changes made
        ''' to that condition object through other references are visible here too.
        ''' </summary>
        Public ReadOnly Property StatusNFe_ProcPar() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._StatusNFe_ProcPar_J Is Nothing Then
                    Me._StatusNFe_ProcPar_J = TearOff.StatusNFe_ProcPar
                End If

                Return Me._StatusNFe_ProcPar_J
            End Get
        End Property

        Public ReadOnly Property EmpresaProcPaiReemb_ProcPar() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._EmpresaProcPaiReemb_ProcPar_J Is Nothing Then
                    Me._EmpresaProcPaiReemb_ProcPar_J = TearOff.EmpresaProcPaiReemb_ProcPar
                End If

                Return Me._EmpresaProcPaiReemb_ProcPar_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _ObraProcPaiReemb_ProcPar_J. This is one of the three PaiReemb properties,
        ''' each with its own field and its own TearOff member.
        ''' </summary>
        Public ReadOnly Property ObraProcPaiReemb_ProcPar() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ObraProcPaiReemb_ProcPar_J Is Nothing Then
                    Me._ObraProcPaiReemb_ProcPar_J = TearOff.ObraProcPaiReemb_ProcPar
                End If

                Return Me._ObraProcPaiReemb_ProcPar_J
            End Get
        End Property

        Public ReadOnly Property NumProcPaiReemb_ProcPar() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._NumProcPaiReemb_ProcPar_J Is Nothing Then
                    Me._NumProcPaiReemb_ProcPar_J = TearOff.NumProcPaiReemb_ProcPar
                End If

                Return Me._NumProcPaiReemb_ProcPar_J
            End Get
        End Property

        ''' <summary>
        ''' VB identifiers are case-insensitive, so the lowercase suffix on this property, its field
        ''' and the TearOff member has no effect on binding. Only string keys used in lookups depend
        ''' on spelling.
        ''' </summary>
        Public ReadOnly Property ApropDataPgto_procpar() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ApropDataPgto_procpar_J Is Nothing Then
                    Me._ApropDataPgto_procpar_J = TearOff.ApropDataPgto_procpar
                End If

                Return Me._ApropDataPgto_procpar_J
            End Get
        End Property

        Public ReadOnly Property ObservacaoErro_ProcPar() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._ObservacaoErro_ProcPar_J Is Nothing Then
                    Me._ObservacaoErro_ProcPar_J = TearOff.ObservacaoErro_ProcPar
                End If

                Return Me._ObservacaoErro_ProcPar_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _NumCimp_procpar_J. Like ApropDataPgto_procpar, it keeps the lowercase suffix
        ''' used by the matching key and Parameters member.
        ''' </summary>
        Public ReadOnly Property NumCimp_procpar() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._NumCimp_procpar_J Is Nothing Then
                    Me._NumCimp_procpar_J = TearOff.NumCimp_procpar
                End If

                Return Me._NumCimp_procpar_J
            End Get
        End Property

        Public ReadOnly Property MedicaoZero_ProcPar() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._MedicaoZero_ProcPar_J Is Nothing Then
                    Me._MedicaoZero_ProcPar_J = TearOff.MedicaoZero_ProcPar
                End If

                Return Me._MedicaoZero_ProcPar_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _StatusReemb_ProcPar_J. The check-then-fill sequence has no locking, so the
        ''' cache is meant for use by one caller at a time.
        ''' </summary>
        Public ReadOnly Property StatusReemb_ProcPar() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._StatusReemb_ProcPar_J Is Nothing Then
                    Me._StatusReemb_ProcPar_J = TearOff.StatusReemb_ProcPar
                End If

                Return Me._StatusReemb_ProcPar_J
            End Get
        End Property

        ''' <summary>
        ''' Cached in _Frete_ProcPar_J. This is the last JoinClause property in this file; a new
        ''' column added here needs its own backing field and TearOff member, following the same
        ''' pattern.
        ''' </summary>
        Public ReadOnly Property Frete_ProcPar() As Talledex.UAU.DAL.JoinCondition
            Get
                If Me._Frete_ProcPar_J Is Nothing Then
                    Me._Frete_ProcPar_J = TearOff.Frete_ProcPar
                End If

                Return Me._Frete_ProcPar_J
            End Get
        End Property


    End Class


    ''' <summary>
    ''' ComVisible(False) keeps the proxy out of COM type export. It inherits the alias-keyed join
    ''' list from ListJoinsParameter and adds only the typed indexer below.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter


        ''' <summary>
        ''' Default indexer that finds a join by alias and wraps it in a JoinClause, so callers get
        ''' the column properties. Overloads declares it with the base indexer's parameter list
        ''' without overriding it. Code typed as JoinsProxy gets a JoinClause, while code typed as
        ''' the base list still gets the base element.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first, so an unknown alias returns Nothing rather than
                ' reaching the base indexer with a missing key. Callers must test the result
                ' before reading any column property.
                If Me.Contains(JoinedAlias) Then
                    ' A fresh JoinClause is built on every index call, so cached conditions held
                    ' by an earlier wrapper are not reused. Example: proxy("a").Frete_ProcPar
                    ' evaluated twice makes two wrappers and two TearOff calls. Keep the wrapper
                    ' in a variable to reuse its cache.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' Returned for any alias that Contains rejects, such as one never added to the
                    ' list. No exception is raised and nothing is added to the list.
                    Return Nothing
                End If
            End Get
        End Property


    End Class


#End Region


End Class
