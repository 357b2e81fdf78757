Imports System.ComponentModel
Imports System.Globalization
Imports System.Resources

Class SingleAssemblyComponentResourceManager

    Inherits ComponentResourceManager

    Private _contextTypeInfo As Type
    Private _neutralResourcesCulture As CultureInfo

    Public Sub New(t As Type)
        MyBase.New(t)

        _contextTypeInfo = t

    End Sub

    ''' <summary>
    ''' Only one set is stored per culture. If another thread stored one first, the new set is
    ''' disposed and the caller's reference is replaced with the stored one.
    ''' </summary>
    Private Shared Sub AddResourceSet(ByRef localResourceSets As Hashtable, culture As CultureInfo, ByRef rs As ResourceSet)
        SyncLock localResourceSets
            Dim lookedForRs As ResourceSet = CType(localResourceSets(culture), ResourceSet)
            If lookedForRs IsNot Nothing Then
                If (Not Object.Equals(lookedForRs, rs)) Then
                    rs.Dispose()
                    rs = lookedForRs
                End If
            Else
                localResourceSets.Add(culture, rs)
            End If
        End SyncLock
    End Sub

End Class
