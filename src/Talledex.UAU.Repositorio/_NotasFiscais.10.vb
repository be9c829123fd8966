' Builds and caches join conditions on the NotasFiscais columns for a query-building layer, keyed
' by name in a JoinParameter's JoinConditions dictionary. TearOffJoinParameter wraps one
' JoinParameter. On the first read of a column property it creates an Equal condition for that
' column, registers it in the dictionary and returns it, and later reads return the registered
' entry. JoinClause exposes the column names and reads TearOff while its per-column field is still
' Nothing, then keeps the result in that field. AddJoinCondition registers a caller-chosen
' parameter and operand under a bare or alias-qualified key, and its bare keys share one key space
' with the column properties. Reading any of these properties is therefore not free of side
' effects, since the first read adds an entry to the dictionary.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _NotasFiscais
	Inherits SqlClientEntity
		
	#Region "Where Clause"
		#Region "TearOff's"
					
		Public partial class JoinClause

			#Region "TearOffJoinParameter"
	
			<System.Runtime.InteropServices.ComVisible(false)> _
			Partial Public class TearOffJoinParameter

				''' <summary>
				''' The tear-off holds no conditions of its own. Every property below reads and
				''' writes the JoinConditions dictionary of the JoinParameter passed in here. A
				''' Nothing argument is accepted, but the first property read then fails with a
				''' NullReferenceException.
				''' </summary>
				Public Sub New(ByVal clause As JoinParameter)
					' Only the reference is kept. Each property therefore checks the
					' JoinConditions of this JoinParameter as they stand at read time, and entries
					' that other code added to the same JoinParameter are found by the ContainsKey
					' checks below.
					Me._clause = clause
				End Sub
		
	
				''' <summary>
				''' Each column property follows the same get-or-create pattern. It returns the
				''' condition already registered under the column name, or else builds an Equal
				''' condition on the NotasFiscais column, registers it and returns it. Repeated
				''' reads therefore give the same instance.
				''' </summary>
				Public ReadOnly Property Empresa_nf() As JoinCondition
					Get
						' The dictionary key here must be the same string as the first argument to
						' the JoinCondition constructor below. If the two drift apart, the lookup
						' misses on every read and each read adds another condition.
						If _clause.JoinConditions.ContainsKey("Empresa_nf") Then
							' The entry returned here may not be one this property built. Other
							' code on the same JoinParameter may have registered an entry under
							' the bare key "Empresa_nf", for example AddJoinCondition with no
							' source clause. That entry comes back as is, with its own operand and
							' without the "NotasFiscais" table name.
							Return _clause.JoinConditions("Empresa_nf")
						Else
							' The last argument is "NotasFiscais" for every generated column
							' condition. AddJoinCondition further down passes Nothing in that
							' position instead.
							Dim join as New JoinCondition("Empresa_nf", UAU.Repositorio._NotasFiscais.Parameters.Empresa_nf,"",UAU.DAL.WhereParameter.Operand.Equal,false,nothing,"NotasFiscais")
							' Registration has to happen before the return. A condition that is
							' only returned never reaches JoinConditions, so the next read would
							' build a second one.
							_clause.AddJoinCondition(join)
							' JoinCondition is a reference type, since it is compared with Is
							' Nothing elsewhere. The caller therefore gets the very object now
							' held in the dictionary, and any later change made through the
							' returned value is a change to the registered condition.
							Return join
						End If
					End Get
				End Property
	
				Public ReadOnly Property Serie_nf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("Serie_nf") Then
							Return _clause.JoinConditions("Serie_nf")
						Else
							' Trace on an empty dictionary: the first read of Serie_nf misses,
							' builds this condition and registers it, so the dictionary holds one
							' entry keyed "Serie_nf". A second read takes the ContainsKey branch
							' and the count stays at one.
							Dim join as New JoinCondition("Serie_nf", UAU.Repositorio._NotasFiscais.Parameters.Serie_nf,"",UAU.DAL.WhereParameter.Operand.Equal,false,nothing,"NotasFiscais")
							_clause.AddJoinCondition(join)
							Return join
						End If
					End Get
				End Property
	
				Public ReadOnly Property Tipo_nf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("Tipo_nf") Then
							Return _clause.JoinConditions("Tipo_nf")
						Else
							Dim join as New JoinCondition("Tipo_nf", UAU.Repositorio._NotasFiscais.Parameters.Tipo_nf,"",UAU.DAL.WhereParameter.Operand.Equal,false,nothing,"NotasFiscais")
							_clause.AddJoinCondition(join)
							Return join
						End If
					End Get
				End Property
	
				Public ReadOnly Property Status_nf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("Status_nf") Then
							Return _clause.JoinConditions("Status_nf")
						Else
							Dim join as New JoinCondition("Status_nf", UAU.Repositorio._NotasFiscais.Parameters.Status_nf,"",UAU.DAL.WhereParameter.Operand.Equal,false,nothing,"NotasFiscais")
							_clause.AddJoinCondition(join)
							Return join
						End If
					End Get
				End Property
	
				Public ReadOnly Property IESubst_nf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("IESubst_nf") Then
							Return _clause.JoinConditions("IESubst_nf")
						Else
							Dim join as New JoinCondition("IESubst_nf", UAU.Repositorio._NotasFiscais.Parameters.IESubst_nf,"",UAU.DAL.WhereParameter.Operand.Equal,false,nothing,"NotasFiscais")
							_clause.AddJoinCondition(join)
							Return join
						End If
					End Get
				End Property
	
				Public ReadOnly Property DataEmis_nf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("DataEmis_nf") Then
							Return _clause.JoinConditions("DataEmis_nf")
						Else
							' As for every column here, the operand is Equal, even for this date
							' column. Any other comparison on the bare key "DataEmis_nf" must be
							' registered through AddJoinCondition on the same JoinParameter before
							' this property is first read. After that, the method finds this Equal
							' entry and returns it instead.
							Dim join as New JoinCondition("DataEmis_nf", UAU.Repositorio._NotasFiscais.Parameters.DataEmis_nf,"",UAU.DAL.WhereParameter.Operand.Equal,false,nothing,"NotasFiscais")
							_clause.AddJoinCondition(join)
							Return join
						End If
					End Get
				End Property
	
				Public ReadOnly Property DataSaiEnt_nf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("DataSaiEnt_nf") Then
							Return _clause.JoinConditions("DataSaiEnt_nf")
						Else
							' Each column has its own key, so reading DataEmis_nf and then
							' DataSaiEnt_nf leaves two separate entries. A condition on one column
							' never satisfies the lookup for another.
							Dim join as New JoinCondition("DataSaiEnt_nf", UAU.Repositorio._NotasFiscais.Parameters.DataSaiEnt_nf,"",UAU.DAL.WhereParameter.Operand.Equal,false,nothing,"NotasFiscais")
							_clause.AddJoinCondition(join)
							Return join
						End If
					End Get
				End Property
	
				Public ReadOnly Property CodPes_nf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("CodPes_nf") Then
							Return _clause.JoinConditions("CodPes_nf")
						Else
							Dim join as New JoinCondition("CodPes_nf", UAU.Repositorio._NotasFiscais.Parameters.CodPes_nf,"",UAU.DAL.WhereParameter.Operand.Equal,false,nothing,"NotasFiscais")
							_clause.AddJoinCondition(join)
							Return join
						End If
					End Get
				End Property
	
				Public ReadOnly Property PracaPgto_nf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("PracaPgto_nf") Then
							Return _clause.JoinConditions("PracaPgto_nf")
						Else
							Dim join as New JoinCondition("PracaPgto_nf", UAU.Repositorio._NotasFiscais.Parameters.PracaPgto_nf,"",UAU.DAL.WhereParameter.Operand.Equal,false,nothing,"NotasFiscais")
							_clause.AddJoinCondition(join)
							Return join
						End If
					End Get
				End Property
	
				Public ReadOnly Property UfPgto_nf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("UfPgto_nf") Then
							Return _clause.JoinConditions("UfPgto_nf")
						Else
							Dim join as New JoinCondition("UfPgto_nf", UAU.Repositorio._NotasFiscais.Parameters.UfPgto_nf,"",UAU.DAL.WhereParameter.Operand.Equal,false,nothing,"NotasFiscais")
							_clause.AddJoinCondition(join)
							Return join
						End If
					End Get
				End Property
	
				Public ReadOnly Property ValorTotNota_nf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("ValorTotNota_nf") Then
							Return _clause.JoinConditions("ValorTotNota_nf")
						Else
							Dim join as New JoinCondition("ValorTotNota_nf", UAU.Repositorio._NotasFiscais.Parameters.ValorTotNota_nf,"",UAU.DAL.WhereParameter.Operand.Equal,false,nothing,"NotasFiscais")
							_clause.AddJoinCondition(join)
							Return join
						End If
					End Get
				End Property
	
				Public ReadOnly Property Especie_nf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("Especie_nf") Then
							Return _clause.JoinConditions("Especie_nf")
						Else
							Dim join as New JoinCondition("Especie_nf", UAU.Repositorio._NotasFiscais.Parameters.Especie_nf,"",UAU.DAL.WhereParameter.Operand.Equal,false,nothing,"NotasFiscais")
							_clause.AddJoinCondition(join)
							Return join
						End If
					End Get
				End Property
	
				Public ReadOnly Property Usuario_nf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("Usuario_nf") Then
							Return _clause.JoinConditions("Usuario_nf")
						Else
							Dim join as New JoinCondition("Usuario_nf", UAU.Repositorio._NotasFiscais.Parameters.Usuario_nf,"",UAU.DAL.WhereParameter.Operand.Equal,false,nothing,"NotasFiscais")
							_clause.AddJoinCondition(join)
							Return join
						End If
					End Get
				End Property
	
				Public ReadOnly Property Obs_nf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("Obs_nf") Then
							Return _clause.JoinConditions("Obs_nf")
						Else
							Dim join as New JoinCondition("Obs_nf", UAU.Repositorio._NotasFiscais.Parameters.Obs_nf,"",UAU.DAL.WhereParameter.Operand.Equal,false,nothing,"NotasFiscais")
							_clause.AddJoinCondition(join)
							Return join
						End If
					End Get
				End Property
	
				Public ReadOnly Property CondPgto_nf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("CondPgto_nf") Then
							Return _clause.JoinConditions("CondPgto_nf")
						Else
							Dim join as New JoinCondition("CondPgto_nf", UAU.Repositorio._NotasFiscais.Parameters.CondPgto_nf,"",UAU.DAL.WhereParameter.Operand.Equal,false,nothing,"NotasFiscais")
							_clause.AddJoinCondition(join)
							Return join
						End If
					End Get
				End Property
	
				Public ReadOnly Property CodFisc_nf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("CodFisc_nf") Then
							Return _clause.JoinConditions("CodFisc_nf")
						Else
							Dim join as New JoinCondition("CodFisc_nf", UAU.Repositorio._NotasFiscais.Parameters.CodFisc_nf,"",UAU.DAL.WhereParameter.Operand.Equal,false,nothing,"NotasFiscais")
							_clause.AddJoinCondition(join)
							Return join
						End If
					End Get
				End Property
	
				Public ReadOnly Property CodServAux_nf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("CodServAux_nf") Then
							Return _clause.JoinConditions("CodServAux_nf")
						Else
							Dim join as New JoinCondition("CodServAux_nf", UAU.Repositorio._NotasFiscais.Parameters.CodServAux_nf,"",UAU.DAL.WhereParameter.Operand.Equal,false,nothing,"NotasFiscais")
							_clause.AddJoinCondition(join)
							Return join
						End If
					End Get
				End Property
	
				Public ReadOnly Property DataCad_nf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("DataCad_nf") Then
							Return _clause.JoinConditions("DataCad_nf")
						Else
							Dim join as New JoinCondition("DataCad_nf", UAU.Repositorio._NotasFiscais.Parameters.DataCad_nf,"",UAU.DAL.WhereParameter.Operand.Equal,false,nothing,"NotasFiscais")
							_clause.AddJoinCondition(join)
							Return join
						End If
					End Get
				End Property
	
				Public ReadOnly Property EmpresaEscr_nf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("EmpresaEscr_nf") Then
							Return _clause.JoinConditions("EmpresaEscr_nf")
						Else
							Dim join as New JoinCondition("EmpresaEscr_nf", UAU.Repositorio._NotasFiscais.Parameters.EmpresaEscr_nf,"",UAU.DAL.WhereParameter.Operand.Equal,false,nothing,"NotasFiscais")
							_clause.AddJoinCondition(join)
							Return join
						End If
					End Get
				End Property
	
				Public ReadOnly Property Num_nf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("Num_nf") Then
							Return _clause.JoinConditions("Num_nf")
						Else
							Dim join as New JoinCondition("Num_nf", UAU.Repositorio._NotasFiscais.Parameters.Num_nf,"",UAU.DAL.WhereParameter.Operand.Equal,false,nothing,"NotasFiscais")
							_clause.AddJoinCondition(join)
							Return join
						End If
					End Get
				End Property
	
				Public ReadOnly Property NumCid_nf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("NumCid_nf") Then
							Return _clause.JoinConditions("NumCid_nf")
						Else
							' The lookup works in both directions. Once this entry exists,
							' AddJoinCondition with no source clause and a parameter whose name
							' strips to "NumCid_nf" returns this Equal condition rather than
							' building one with its own operand, provided both act on the same
							' JoinParameter.
							Dim join as New JoinCondition("NumCid_nf", UAU.Repositorio._NotasFiscais.Parameters.NumCid_nf,"",UAU.DAL.WhereParameter.Operand.Equal,false,nothing,"NotasFiscais")
							_clause.AddJoinCondition(join)
							Return join
						End If
					End Get
				End Property
	
				Public ReadOnly Property NumNfAux_nf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("NumNfAux_nf") Then
							Return _clause.JoinConditions("NumNfAux_nf")
						Else
							' Alias-qualified keys from AddJoinCondition never collide with these
							' bare keys. For example, "[NF2].[NumNfAux_nf]" and "NumNfAux_nf" are
							' different strings, so both entries can exist side by side.
							Dim join as New JoinCondition("NumNfAux_nf", UAU.Repositorio._NotasFiscais.Parameters.NumNfAux_nf,"",UAU.DAL.WhereParameter.Operand.Equal,false,nothing,"NotasFiscais")
							_clause.AddJoinCondition(join)
							Return join
						End If
					End Get
				End Property
	
				Public ReadOnly Property NfEletronica_nf() As JoinCondition
					Get
						If _clause.JoinConditions.ContainsKey("NfEletronica_nf") Then
							Return _clause.JoinConditions("NfEletronica_nf")
						Else
							Dim join as New JoinCondition("NfEletronica_nf", UAU.Repositorio._NotasFiscais.Parameters.NfEletronica_nf,"",UAU.DAL.WhereParameter.Operand.Equal,false,nothing,"NotasFiscais")
							_clause.AddJoinCondition(join)
							Return join
						End If
					End Get
				End Property
	
				''' <summary>
				''' This field is set only by the constructor. It is the single place where
				''' conditions created through this tear-off are stored.
				''' </summary>
				private _clause as JoinParameter
			End Class
		#End Region	

			''' <summary>
			''' This adds a caller-defined condition on any column parameter, with optional
			''' qualification by another clause's alias. Like the column properties, it is
			''' get-or-create: a key that is already present returns the existing condition and
			''' nothing new is added.
			''' </summary>
			Public function AddJoinCondition(FromJoinClause as JoinClause, ColumnParameter as UAUADODB.Parameter, Optional Operand as WhereParameter.Operand = 1) As JoinCondition
				' Both branches below assign key, so it is never Nothing at the lookup. A
				' ColumnParameter whose Name is Nothing fails inside Replace instead. The alias
				' branch also reads the private _joinparameter of another JoinClause instance,
				' which is allowed within the same class. If that field is Nothing, the call fails
				' there.
				Dim key as String
				' With no source clause, the key is the bare column name. That is the same form
				' the tear-off properties use, so a parameter whose name matches one of them
				' resolves to the same dictionary entry.
				If FromJoinClause Is Nothing Then
					' Replace strips every "@", not only a leading one; for example, "@Num_nf"
					' gives "Num_nf". A Nothing ColumnParameter throws here before any lookup
					' happens.
					key = ColumnParameter.Name.Replace("@", "")
				Else
					' With a source clause, the key is bracket-qualified by that clause's joined
					' alias. For example, alias "NF2" and parameter "@Num_nf" give
					' "[NF2].[Num_nf]". This keeps the same column from two aliases as separate
					' entries. An empty alias yields "[].[Num_nf]".
					key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
				End If

				' A key that already exists returns the stored condition unchanged. Its operand
				' and parameter stay as they were first created, whatever this call passes.
				If Me._joinparameter.JoinConditions.ContainsKey(key) Then
					' The lookup and the registration below both use Me._joinparameter, while the
					' alias in the key comes from FromJoinClause. The entry is therefore stored on
					' this clause, even when it names a column reached through another clause's
					' alias.
					Return Me._joinparameter.JoinConditions(key)
				end if
				
				' The condition is built with the given operand, and Nothing is passed in the
				' position where the tear-off passes the table name.
				Dim join as New JoinCondition(key,ColumnParameter,"",Operand,false,Nothing,nothing)
				' Registering before returning makes a second call with the same key hit the
				' ContainsKey branch above instead of adding a duplicate.
				Me._joinparameter.AddJoinCondition(join)
				' The caller receives the registered instance. Settings applied to it afterwards
				' are what this clause's JoinConditions hold under key, and a later call with the
				' same key hands back this same object.
				Return join
			End Function
		
			''' <summary>
			''' Each outer property caches the tear-off's condition in a field on first read. Later
			''' reads return that field's instance without going back to TearOff. The same pattern
			''' repeats for every column property that follows.
			''' </summary>
			Public ReadOnly Property Empresa_nf() As JoinCondition
				Get
					' The field stays Nothing until the first read, so conditions are only created
					' for columns a query actually touches.
					if _Empresa_nf_J Is Nothing Then
						' TearOff returns the existing dictionary entry when there is one. On this
						' first read, the cached field and the dictionary entry are therefore the
						' same instance.
						_Empresa_nf_J = TearOff.Empresa_nf
					End If
					' Later reads return the field even if the dictionary entry has since been
					' removed or replaced. The getter assigns the field only while it is Nothing,
					' so it is not refreshed.
					Return _Empresa_nf_J
				End Get
			End Property
	
			Public ReadOnly Property Serie_nf() As JoinCondition
				Get
					if _Serie_nf_J Is Nothing Then
						' Trace: the first read of Serie_nf finds the field Nothing.
						' TearOff.Serie_nf registers "Serie_nf" if it is absent and returns it,
						' and the field now holds that object. A second read skips TearOff
						' entirely and returns the same object.
						_Serie_nf_J = TearOff.Serie_nf
					End If
					Return _Serie_nf_J
				End Get
			End Property
	
			Public ReadOnly Property Tipo_nf() As JoinCondition
				Get
					if _Tipo_nf_J Is Nothing Then
						_Tipo_nf_J = TearOff.Tipo_nf
					End If
					Return _Tipo_nf_J
				End Get
			End Property
	
			Public ReadOnly Property Status_nf() As JoinCondition
				Get
					if _Status_nf_J Is Nothing Then
						_Status_nf_J = TearOff.Status_nf
					End If
					Return _Status_nf_J
				End Get
			End Property
	
			Public ReadOnly Property IESubst_nf() As JoinCondition
				Get
					if _IESubst_nf_J Is Nothing Then
						_IESubst_nf_J = TearOff.IESubst_nf
					End If
					Return _IESubst_nf_J
				End Get
			End Property
	
			Public ReadOnly Property DataEmis_nf() As JoinCondition
				Get
					if _DataEmis_nf_J Is Nothing Then
						' If a condition with a different operand was registered under the bare
						' key "DataEmis_nf" before this first read, that condition is cached here.
						' This property then keeps returning it for the life of this JoinClause.
						_DataEmis_nf_J = TearOff.DataEmis_nf
					End If
					Return _DataEmis_nf_J
				End Get
			End Property
	
			Public ReadOnly Property DataSaiEnt_nf() As JoinCondition
				Get
					if _DataSaiEnt_nf_J Is Nothing Then
						_DataSaiEnt_nf_J = TearOff.DataSaiEnt_nf
					End If
					Return _DataSaiEnt_nf_J
				End Get
			End Property
	
			Public ReadOnly Property CodPes_nf() As JoinCondition
				Get
					if _CodPes_nf_J Is Nothing Then
						_CodPes_nf_J = TearOff.CodPes_nf
					End If
					Return _CodPes_nf_J
				End Get
			End Property
	
			Public ReadOnly Property PracaPgto_nf() As JoinCondition
				Get
					if _PracaPgto_nf_J Is Nothing Then
						_PracaPgto_nf_J = TearOff.PracaPgto_nf
					End If
					Return _PracaPgto_nf_J
				End Get
			End Property
	
			Public ReadOnly Property UfPgto_nf() As JoinCondition
				Get
					if _UfPgto_nf_J Is Nothing Then
						_UfPgto_nf_J = TearOff.UfPgto_nf
					End If
					Return _UfPgto_nf_J
				End Get
			End Property
	
			Public ReadOnly Property ValorTotNota_nf() As JoinCondition
				Get
					if _ValorTotNota_nf_J Is Nothing Then
						' The caching fields are only ever assigned from TearOff in these getters.
						' Reading several properties in any order gives each one its own field,
						' and the reads do not depend on each other.
						_ValorTotNota_nf_J = TearOff.ValorTotNota_nf
					End If
					Return _ValorTotNota_nf_J
				End Get
			End Property
	
			Public ReadOnly Property Especie_nf() As JoinCondition
				Get
					if _Especie_nf_J Is Nothing Then
						_Especie_nf_J = TearOff.Especie_nf
					End If
					Return _Especie_nf_J
				End Get
			End Property
	
			Public ReadOnly Property Usuario_nf() As JoinCondition
				Get
					if _Usuario_nf_J Is Nothing Then
						_Usuario_nf_J = TearOff.Usuario_nf
					End If
					Return _Usuario_nf_J
				End Get
			End Property
	
			Public ReadOnly Property Obs_nf() As JoinCondition
				Get
					if _Obs_nf_J Is Nothing Then
						_Obs_nf_J = TearOff.Obs_nf
					End If
					Return _Obs_nf_J
				End Get
			End Property
	
			Public ReadOnly Property CondPgto_nf() As JoinCondition
				Get
					if _CondPgto_nf_J Is Nothing Then
						_CondPgto_nf_J = TearOff.CondPgto_nf
					End If
					Return _CondPgto_nf_J
				End Get
			End Property
	
			Public ReadOnly Property CodFisc_nf() As JoinCondition
				Get
					if _CodFisc_nf_J Is Nothing Then
						_CodFisc_nf_J = TearOff.CodFisc_nf
					End If
					Return _CodFisc_nf_J
				End Get
			End Property
	
			Public ReadOnly Property CodServAux_nf() As JoinCondition
				Get
					if _CodServAux_nf_J Is Nothing Then
						_CodServAux_nf_J = TearOff.CodServAux_nf
					End If
					Return _CodServAux_nf_J
				End Get
			End Property
	
			Public ReadOnly Property DataCad_nf() As JoinCondition
				Get
					if _DataCad_nf_J Is Nothing Then
						_DataCad_nf_J = TearOff.DataCad_nf
					End If
					Return _DataCad_nf_J
				End Get
			End Property
	
			Public ReadOnly Property EmpresaEscr_nf() As JoinCondition
				Get
					if _EmpresaEscr_nf_J Is Nothing Then
						_EmpresaEscr_nf_J = TearOff.EmpresaEscr_nf
					End If
					Return _EmpresaEscr_nf_J
				End Get
			End Property
	
			Public ReadOnly Property Num_nf() As JoinCondition
				Get
					if _Num_nf_J Is Nothing Then
						' A condition added with a source clause is a separate entry under
						' "[alias].[Num_nf]". This property never returns it, because TearOff
						' looks up only the bare key "Num_nf".
						_Num_nf_J = TearOff.Num_nf
					End If
					Return _Num_nf_J
				End Get
			End Property
	
			Public ReadOnly Property NumCid_nf() As JoinCondition
				Get
					if _NumCid_nf_J Is Nothing Then
						_NumCid_nf_J = TearOff.NumCid_nf
					End If
					Return _NumCid_nf_J
				End Get
			End Property
	
			Public ReadOnly Property NumNfAux_nf() As JoinCondition
				Get
					if _NumNfAux_nf_J Is Nothing Then
						_NumNfAux_nf_J = TearOff.NumNfAux_nf
					End If
					Return _NumNfAux_nf_J
				End Get
			End Property
	
			Public ReadOnly Property NfEletronica_nf() As JoinCondition
				Get
					if _NfEletronica_nf_J Is Nothing Then
						_NfEletronica_nf_J = TearOff.NfEletronica_nf
					End If
					Return _NfEletronica_nf_J
				End Get
			End Property
	
			Public ReadOnly Property IndPag_nf() As JoinCondition
				Get
					if _IndPag_nf_J Is Nothing Then
						' The pattern continues here. The field is named after the property with
						' "_J" appended, and it is filled from the TearOff member of the same
						' name. If a property, its field or its TearOff member were paired with a
						' different column, this property would cache that other column's
						' condition.
						_IndPag_nf_J = TearOff.IndPag_nf
					End If
					Return _IndPag_nf_J
				End Get
			End Property
	
			Public ReadOnly Property CNAE_nf() As JoinCondition
				Get
					if _CNAE_nf_J Is Nothing Then
						_CNAE_nf_J = TearOff.CNAE_nf
					End If
					Return _CNAE_nf_J
				End Get
			End Property
	
			Public ReadOnly Property RetiradaDif_nf() As JoinCondition
				Get
					if _RetiradaDif_nf_J Is Nothing Then
						_RetiradaDif_nf_J = TearOff.RetiradaDif_nf
					End If
					Return _RetiradaDif_nf_J
				End Get
			End Property
	
			Public ReadOnly Property EntregaDif_nf() As JoinCondition
				Get
					if _EntregaDif_nf_J Is Nothing Then
						_EntregaDif_nf_J = TearOff.EntregaDif_nf
					End If
					Return _EntregaDif_nf_J
				End Get
			End Property
	
			Public ReadOnly Property EspecieAux_nf() As JoinCondition
				Get
					if _EspecieAux_nf_J Is Nothing Then
						_EspecieAux_nf_J = TearOff.EspecieAux_nf
					End If
					Return _EspecieAux_nf_J
				End Get
			End Property
	
			Public ReadOnly Property SerieAux_nf() As JoinCondition
				Get
					if _SerieAux_nf_J Is Nothing Then
						_SerieAux_nf_J = TearOff.SerieAux_nf
					End If
					Return _SerieAux_nf_J
				End Get
			End Property
	
			Public ReadOnly Property SituacaoAux_nf() As JoinCondition
				Get
					if _SituacaoAux_nf_J Is Nothing Then
						_SituacaoAux_nf_J = TearOff.SituacaoAux_nf
					End If
					Return _SituacaoAux_nf_J
				End Get
			End Property
	
			Public ReadOnly Property NumFinalAux_nf() As JoinCondition
				Get
					if _NumFinalAux_nf_J Is Nothing Then
						_NumFinalAux_nf_J = TearOff.NumFinalAux_nf
					End If
					Return _NumFinalAux_nf_J
				End Get
			End Property
	
			Public ReadOnly Property NumPagLivroAux_nf() As JoinCondition
				Get
					if _NumPagLivroAux_nf_J Is Nothing Then
						_NumPagLivroAux_nf_J = TearOff.NumPagLivroAux_nf
					End If
					Return _NumPagLivroAux_nf_J
				End Get
			End Property
	
			Public ReadOnly Property ObejtoIsentoAux_nf() As JoinCondition
				Get
					if _ObejtoIsentoAux_nf_J Is Nothing Then
						' The property, its field and the TearOff member all share this exact
						' name. Keeping the three names identical is what ties this property to
						' its column.
						_ObejtoIsentoAux_nf_J = TearOff.ObejtoIsentoAux_nf
					End If
					Return _ObejtoIsentoAux_nf_J
				End Get
			End Property
	
			Public ReadOnly Property NumMnf_nf() As JoinCondition
				Get
					if _NumMnf_nf_J Is Nothing Then
						_NumMnf_nf_J = TearOff.NumMnf_nf
					End If
					Return _NumMnf_nf_J
				End Get
			End Property
	
			Public ReadOnly Property NaturezaOperacaoAux_nf() As JoinCondition
				Get
					if _NaturezaOperacaoAux_nf_J Is Nothing Then
						_NaturezaOperacaoAux_nf_J = TearOff.NaturezaOperacaoAux_nf
					End If
					Return _NaturezaOperacaoAux_nf_J
				End Get
			End Property
	
			Public ReadOnly Property NumRPS_nf() As JoinCondition
				Get
					if _NumRPS_nf_J Is Nothing Then
						_NumRPS_nf_J = TearOff.NumRPS_nf
					End If
					Return _NumRPS_nf_J
				End Get
			End Property
	
			Public ReadOnly Property Estrangeiro_nf() As JoinCondition
				Get
					if _Estrangeiro_nf_J Is Nothing Then
						_Estrangeiro_nf_J = TearOff.Estrangeiro_nf
					End If
					Return _Estrangeiro_nf_J
				End Get
			End Property
	
			Public ReadOnly Property SPEDPisCofins_nf() As JoinCondition
				Get
					if _SPEDPisCofins_nf_J Is Nothing Then
						_SPEDPisCofins_nf_J = TearOff.SPEDPisCofins_nf
					End If
					Return _SPEDPisCofins_nf_J
				End Get
			End Property
	
			Public ReadOnly Property NumNfle_nf() As JoinCondition
				Get
					if _NumNfle_nf_J Is Nothing Then
						' Returning Nothing from TearOff would leave the field Nothing. The next
						' read would then call TearOff again instead of treating the column as
						' cached.
						_NumNfle_nf_J = TearOff.NumNfle_nf
					End If
					Return _NumNfle_nf_J
				End Get
			End Property
	
			Public ReadOnly Property IncidenciaTributaria_nf() As JoinCondition
				Get
					if _IncidenciaTributaria_nf_J Is Nothing Then
						_IncidenciaTributaria_nf_J = TearOff.IncidenciaTributaria_nf
					End If
					Return _IncidenciaTributaria_nf_J
				End Get
			End Property
	
			Public ReadOnly Property NumRPSPrefeitura_nf() As JoinCondition
				Get
					if _NumRPSPrefeitura_nf_J Is Nothing Then
						_NumRPSPrefeitura_nf_J = TearOff.NumRPSPrefeitura_nf
					End If
					Return _NumRPSPrefeitura_nf_J
				End Get
			End Property
	
			Public ReadOnly Property NumCsf_nf() As JoinCondition
				Get
					if _NumCsf_nf_J Is Nothing Then
						_NumCsf_nf_J = TearOff.NumCsf_nf
					End If
					Return _NumCsf_nf_J
				End Get
			End Property
	
			Public ReadOnly Property EnviarSPEDReinf_nf() As JoinCondition
				Get
					if _EnviarSPEDReinf_nf_J Is Nothing Then
						_EnviarSPEDReinf_nf_J = TearOff.EnviarSPEDReinf_nf
					End If
					Return _EnviarSPEDReinf_nf_J
				End Get
			End Property
	
			Public ReadOnly Property CodigoTtsr_nf() As JoinCondition
				Get
					if _CodigoTtsr_nf_J Is Nothing Then
						_CodigoTtsr_nf_J = TearOff.CodigoTtsr_nf
					End If
					Return _CodigoTtsr_nf_J
				End Get
			End Property
	
			Public ReadOnly Property Obra_nf() As JoinCondition
				Get
					if _Obra_nf_J Is Nothing Then
						' The first read registers a condition on the clause as a side effect.
						' Merely evaluating this property, for example in a debugger watch, can
						' add a join condition that a query will then carry.
						_Obra_nf_J = TearOff.Obra_nf
					End If
					Return _Obra_nf_J
				End Get
			End Property
	
			Public ReadOnly Property MeioPagamento_nf() As JoinCondition
				Get
					if _MeioPagamento_nf_J Is Nothing Then
						_MeioPagamento_nf_J = TearOff.MeioPagamento_nf
					End If
					Return _MeioPagamento_nf_J
				End Get
			End Property
	
			Public ReadOnly Property TipoContribuinteICMS_nf() As JoinCondition
				Get
					if _TipoContribuinteICMS_nf_J Is Nothing Then
						_TipoContribuinteICMS_nf_J = TearOff.TipoContribuinteICMS_nf
					End If
					Return _TipoContribuinteICMS_nf_J
				End Get
			End Property
	
			Public ReadOnly Property ConsumidorFinal_nf() As JoinCondition
				Get
					if _ConsumidorFinal_nf_J Is Nothing Then
						_ConsumidorFinal_nf_J = TearOff.ConsumidorFinal_nf
					End If
					Return _ConsumidorFinal_nf_J
				End Get
			End Property
	
			Public ReadOnly Property DescrMeioPagamento_nf() As JoinCondition
				Get
					if _DescrMeioPagamento_nf_J Is Nothing Then
						' Two JoinClause instances have separate fields. Reading this property on
						' each caches whatever its own TearOff returns, and neither sees the
						' other's cached value.
						_DescrMeioPagamento_nf_J = TearOff.DescrMeioPagamento_nf
					End If
					Return _DescrMeioPagamento_nf_J
				End Get
			End Property
	
			Public ReadOnly Property Origem_nf() As JoinCondition
				Get
					if _Origem_nf_J Is Nothing Then
						_Origem_nf_J = TearOff.Origem_nf
					End If
					Return _Origem_nf_J
				End Get
			End Property
	
			Public ReadOnly Property CodigoNbs_nf() As JoinCondition
				Get
					if _CodigoNbs_nf_J Is Nothing Then
						_CodigoNbs_nf_J = TearOff.CodigoNbs_nf
					End If
					Return _CodigoNbs_nf_J
				End Get
			End Property
	
			Public ReadOnly Property CodigoTctn_nf() As JoinCondition
				Get
					if _CodigoTctn_nf_J Is Nothing Then
						_CodigoTctn_nf_J = TearOff.CodigoTctn_nf
					End If
					Return _CodigoTctn_nf_J
				End Get
			End Property
	
			Public ReadOnly Property CodPesIntermediario_nf() As JoinCondition
				Get
					if _CodPesIntermediario_nf_J Is Nothing Then
						' Once cached, this property returns the same instance on every later
						' read, because the getter writes the field only when it is Nothing. The
						' same holds for every cached property in this class.
						_CodPesIntermediario_nf_J = TearOff.CodPesIntermediario_nf
					End If
					Return _CodPesIntermediario_nf_J
				End Get
			End Property
	
		End Class	

		#End Region	
#End Region	

End Class
