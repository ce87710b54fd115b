Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports Xunit

Public Class FilterCollectionTests

    <Fact>
    Public Sub SPosExpressionExpandsAreasAndMatchesWholeSPos()
        Dim spos As New SPosCollection()
        ' Both ';' and ',' separate entries, and the area 1-3 expands to 1, 2 and 3.
        spos.Parse("1-3; A7, 10")

        Assert.Equal({"1", "2", "3", "A7", "10"}, spos.Select(Function(s) s.FullSPos).ToArray())
        ' Matching ignores case: a7 matches A7.
        Assert.True(spos.MatchValue("a7"))
        Assert.True(spos.Contains("A7"))
        Assert.False(spos.MatchValue("4"))
        ' Only a whole SPos matches; A, a prefix of A7, does not.
        Assert.False(spos.MatchValue("A"))
        ' ToString gives back the parsed text, while the SQL below lists the expanded members.
        Assert.Equal("1-3; A7, 10", spos.ToString())
        Assert.Equal("col IN('1', '2', '3', 'A7', '10')", spos.GetSqlCondition({"col"}))
    End Sub

    <Fact>
    Public Sub SPosExpressionRejectsTextAndMixedAreas()
        Dim spos As New SPosCollection()
        Assert.Throws(Of UserErrorException)(Sub() spos.Parse("1, x"))
        ' An area with one prefixed and one plain bound is rejected, as is plain text.
        Assert.Throws(Of UserErrorException)(Sub() spos.Parse("A1-5"))

        Dim parsed As SPosCollection = Nothing
        Assert.False(SPosCollection.TryParse("3-", parsed))
        ' A failed TryParse leaves the output Nothing, not a partly filled collection.
        Assert.Null(parsed)
        ' Spaces around the dash are allowed; A2 - A4 gives A2, A3 and A4.
        Assert.True(SPosCollection.TryParse("A2 - A4", parsed))
        Assert.Equal(3, parsed.Count)
    End Sub

    <Fact>
    Public Sub WordsAndQuotedPhrasesMatchAsTheFilterRuleSays()
        Dim words As New WordAndPhraseCollection(MatchValueMethod.Contains)
        words.Parse("front 'back door'  side")

        ' A quoted phrase stays one member with its quotes, and double spaces give no empty
        ' member.
        Assert.Equal({"front", "'back door'", "side"}, words.ToArray())
        Assert.True(words.MatchValue("Frontdoor"))
        Assert.True(words.MatchValue("BACK DOOR"))
        ' A phrase matches only the whole value (ignoring case), while a word matches anywhere in
        ' it, as Frontdoor shows.
        Assert.False(words.MatchValue("back door left"))
        ' Each word gives a LIKE and an = test; the phrases come last, in one IN list.
        Assert.Equal("(c LIKE '%front%' OR c = 'front' OR c LIKE '%side%' OR c = 'side' OR c IN('back door'))",
                     words.GetSqlCondition({"c"}))

        ' A lone quote between spaces is a word of its own, not an empty phrase.
        words.Parse("front ' side")
        Assert.True(words.MatchValue("it's"))
        ' The lone quote is doubled inside the SQL literals.
        Assert.Equal("(c LIKE '%front%' OR c = 'front' OR c LIKE '%''%' OR c = '''' OR c LIKE '%side%' OR c = 'side')",
                     words.GetSqlCondition({"c"}))

        Dim exact As New WordAndPhraseCollection(MatchValueMethod.Exact)
        exact.Parse("front")
        ' Exact ignores case but never matches a part of the value.
        Assert.False(exact.MatchValue("frontdoor"))
        Assert.True(exact.MatchValue("FRONT"))
    End Sub

    <Fact>
    Public Sub StringAndNumberListsParseAndBuildConditions()
        Dim closures As New StringCollection(MatchValueMethod.None)
        closures.Parse("K-12, O'Neil")
        Assert.Equal({"K-12", "O'Neil"}, closures.ToArray())
        ' With None the whole value must match, ignoring case; K-1 is not enough.
        Assert.True(closures.MatchValue("k-12"))
        Assert.False(closures.MatchValue("K-1"))
        ' The quote in O'Neil is doubled in the SQL, and K-12 stays one item, not a range.
        Assert.Equal("(n IN ('K-12', 'O''Neil'))", closures.GetSqlCondition("n"))

        Dim positions As New IntegerCollection()
        positions.Parse("2-4,7")
        ' Unlike StringCollection, IntegerCollection expands 2-4 into 2, 3 and 4.
        Assert.Equal({2, 3, 4, 7}, positions.ToArray())
        Assert.Equal("2, 3, 4, 7", positions.ToSqlString())
        Assert.Throws(Of UserErrorException)(Sub() positions.Parse("2,x"))

        ' Added members replace the parsed text, as the summary's hidden-column list shows it.
        Dim columns As New StringCollection()
        columns.Add("A1")
        columns.AddRange({"2", "3"})
        ' After Add and AddRange, ToString joins the members with bare commas.
        Assert.Equal("A1,2,3", columns.ToString())
    End Sub

    <Fact>
    Public Sub SingleStringFilterMatchesAndQuotesItsText()
        Dim filter As New StringFilter(MatchValueMethod.ContainsIgnoringCase)
        ' A filter that has parsed nothing is not active.
        Assert.False(filter.IsActive)
        filter.Parse("O'Neil")

        Assert.True(filter.MatchValue("mr o'neil"))
        ' A method passed to a call overrides the filter's own for that call only.
        Assert.False(filter.MatchValue("mr o'neil", MatchValueMethod.Exact))
        ' Each column gets its own test, and the tests are joined with OR.
        Assert.Equal("A LIKE '%O''Neil%' OR B LIKE '%O''Neil%'", filter.GetSqlCondition({"A", "B"}))
        Assert.Equal("A = 'O''Neil'", filter.GetSqlCondition({"A"}, MatchValueMethod.Exact))
    End Sub
End Class
