' Keeps a serialized MSAL token cache in one shared byte array for the whole process.
' LoadTokenCache registers hooks that load the array into the cache before each access and
' re-serialize it after any access that changed state. SaveTokenCache registers only the
' after-access hook and returns the current bytes, which stay Nothing until a change has been
' saved.
Imports Microsoft.Identity.Client

Public NotInheritable Class TokenCache


    Shared tokenCacheInMemory As Byte()

    Public Shared Function LoadTokenCache(tokenCache As ITokenCache)

        tokenCache.SetBeforeAccess(
                Sub(args)
                    If (tokenCacheInMemory IsNot Nothing) Then
                        ' False merges the stored entries into the cache instead of clearing it
                        ' first.
                        args.TokenCache.DeserializeMsalV3(tokenCacheInMemory, False)
                    End If
                End Sub)

        tokenCache.SetAfterAccess(
               Sub(args)
                   ' if the access operation resulted in a cache update
                   If (args.HasStateChanged) Then
                       tokenCacheInMemory = args.TokenCache.SerializeMsalV3()
                   End If
               End Sub)

        Return tokenCache

    End Function


    Public Shared Function SaveTokenCache(tokenCache As ITokenCache)

        tokenCache.SetAfterAccess(
                Sub(args)
                    ' if the access operation resulted in a cache update
                    If (args.HasStateChanged) Then
                        tokenCacheInMemory = args.TokenCache.SerializeMsalV3()
                    End If
                End Sub)

        Return tokenCacheInMemory

    End Function

End Class
