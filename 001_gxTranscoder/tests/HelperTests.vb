Imports Xunit

Public Class HelperTests
    <Fact>
    Public Sub SplitsAFilePath()
        Dim h As New Helper
        ' GetSuffix keeps the dot, GetShortName keeps the extension, and GetPath drops the
        ' trailing separator.
        Assert.Equal(".flac", h.GetSuffix("/music/a/song.flac"))
        Assert.Equal("song.flac", h.GetShortName("/music/a/song.flac"))
        Assert.Equal("/music/a", h.GetPath("/music/a/song.flac"))
    End Sub

    <Fact>
    Public Sub RootPathHasNoDirectory()
        ' A lone root gives an empty string, not "/".
        Assert.Equal("", New Helper().GetPath("/"))
    End Sub
End Class

Public Class AddinCollectionTests
    ''' <summary>
    ''' An empty body compiles only because IPlugin2 declares no members; the collection just stores
    ''' and compares references.
    ''' </summary>
    Private Class Addin : Implements gallera.interface2.IPlugin2
    End Class

    <Fact>
    Public Sub HoldsTheAddinsItIsGiven()
        Dim a As New Addin, b As New Addin, c As New Addin
        Dim list As New IAddin_Collection
        ' add returns the index the item took, 0 for the first.
        Assert.Equal(0, list.add(a))
        list.addRange(New gallera.interface2.IPlugin2() {b})
        Dim other As New IAddin_Collection
        other.add(c)
        ' addRange accepts both an array and another collection and keeps order, so a, b, c sit at
        ' 0, 1, 2 and removing b leaves a, c.
        list.addRange(other)
        Assert.True(list.contains(c))
        Assert.Equal(1, list.indexOf(b))
        Assert.Same(c, list(2))
        list.remove(b)
        Assert.False(list.contains(b))
        Assert.Equal(New gallera.interface2.IPlugin2() {a, c}, list.toArray())
    End Sub
End Class
