''' <summary>
''' Keeps plugin objects in a typed list on top of CollectionBase's InnerList. Each member passes
''' straight to the matching ArrayList call, so items keep insertion order and duplicates are
''' allowed. remove and indexOf act on the first equal entry. toArray copies the entries into an
''' array typed to the plugin interface.
''' </summary>
Public Class IAddin_Collection
    Inherits System.Collections.CollectionBase

    Default Property item(ByVal iIndex As Integer) As gallera.interface2.IPlugin2
        Get
            Return Me.InnerList.Item(iIndex)
        End Get
        Set(ByVal Value As gallera.interface2.IPlugin2)
            Me.InnerList.Item(iIndex) = Value
        End Set
    End Property


    Public Function add(ByVal iPluginObj As gallera.interface2.IPlugin2) As Integer
        ' Returns the new item's zero-based index, e.g. 2 when two items are already held.
        Return Me.InnerList.Add(iPluginObj)
    End Function

    Public Sub addRange(ByVal iPluginObj() As gallera.interface2.IPlugin2)
        Call Me.InnerList.AddRange(iPluginObj)
    End Sub

    Public Sub addRange(ByVal iPluginObjCollection As IAddin_Collection)
        ' The other collection is read through its ICollection interface, so its items are
        ' appended in their order.
        Call Me.InnerList.AddRange(iPluginObjCollection)
    End Sub

    Public Function contains(ByVal iPluginObj As gallera.interface2.IPlugin2) As Boolean
        Return Me.InnerList.Contains(iPluginObj)
    End Function

    Public Function indexOf(ByVal iPluginObj As gallera.interface2.IPlugin2) As Integer
        Return Me.InnerList.IndexOf(iPluginObj)
    End Function

    Public Sub remove(ByVal iPluginObj As gallera.interface2.IPlugin2)
        Me.InnerList.Remove(iPluginObj)
    End Sub

    Public Overloads Function toArray() As gallera.interface2.IPlugin2()
        Return Me.InnerList.ToArray(GetType(gallera.interface2.IPlugin2))
    End Function
End Class
