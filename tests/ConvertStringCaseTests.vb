''' <summary>
''' Checks ConvertStringCase for options 0 to 5: unchanged, reverse, upper, lower, capitalized and
''' sentence case, each also on the empty string. Other cases fix which characters begin a word
''' (space, comma, hyphen, not apostrophe) and a sentence (stop, exclamation, question mark, not a
''' decimal point).
''' </summary>
Public Class ConvertStringCaseTests

    <Theory>
    <InlineData(0, "hello WORLD. bye now")>
    <InlineData(1, "HELLO world. BYE NOW")>
    <InlineData(2, "HELLO WORLD. BYE NOW")>
    <InlineData(3, "hello world. bye now")>
    <InlineData(4, "Hello World. Bye Now")>
    <InlineData(5, "Hello world. Bye now")>
    Sub EachOptionConvertsAsItsNameSays(CaseOption As Integer, Expected As String)
        Assert.Equal(Expected, ConvertStringCase("hello WORLD. bye now", CaseOption))
        Assert.Equal("", ConvertStringCase("", CaseOption))
    End Sub

    <Fact>
    Sub WordsStartAfterSpacesAndPunctuationButNotApostrophes()
        Assert.Equal("One,Two  Three-Four Don't", ConvertStringCase("one,TWO  three-four don't", 4))
    End Sub

    <Fact>
    Sub SentencesStartAfterStopsExclamationsAndQuestions()
        Assert.Equal("Hi! Who? Me, 3.5 times. Ok", ConvertStringCase("HI! WHO? ME, 3.5 TIMES. OK", 5))
    End Sub

End Class
