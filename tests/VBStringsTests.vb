Imports Direct_Code
Imports Xunit

Public Class VBStringsTests
    <Fact>
    Public Sub LeftAndRightCutOrGiveTheWholeText()
        Assert.Equal("ab", VBStrings.Left("abcdef", 2))
        ' A count past the end returns the whole text rather than throwing.
        Assert.Equal("abc", VBStrings.Left("abc", 5))
        Assert.Equal("ef", VBStrings.Right("abcdef", 2))
        Assert.Equal("abc", VBStrings.Right("abc", 5))
    End Sub

    <Fact>
    Public Sub MidWithLengthCountsFromOne()
        Assert.Equal("bcd", VBStrings.Mid("abcdef", 2, 3))
        ' The length is clipped at the end: from position 5, only "ef" remains.
        Assert.Equal("ef", VBStrings.Mid("abcdef", 5, 4))
        ' A start one past the last character gives an empty string.
        Assert.Equal("", VBStrings.Mid("abc", 4, 1))
    End Sub

    <Fact>
    Public Sub MidFromStartGivesTheRest()
        ' With no length, Mid returns everything from the start position to the end.
        Assert.Equal("cdef", VBStrings.Mid("abcdef", 3))
        Assert.Equal("", VBStrings.Mid("abc", 4))
    End Sub
End Class
