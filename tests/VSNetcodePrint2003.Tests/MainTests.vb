Imports VSNetcodePrint2003
Imports VSNetcodePrint2003.Main

''' <summary>The Basic and C# parsers recognising keywords from the shipped keyword files.</summary>
Public Class MainTests

    Private Shared Function Tokens(ByVal list As ArrayList) As String()
        Return list.Cast(Of TokenEntry)().Where(Function(t) t.Kind <> TOKEN_KINDS.TOKEN_VISIBLE_WHITESPACE).Select(Function(t) t.Kind.ToString().Replace("TOKEN_", "") & ":" & t.Value).ToArray()
    End Function

    <Fact>
    Public Sub ParsersRecogniseKeywordsFromTheShippedFiles()
        Dim list As New ArrayList
        ' Each line gets its own list, as the statement writers give it.
        For Each line As String In {"    End If", "On Error Resume Next", "If Count > 1 Then"}
            Dim lineTokens As New ArrayList
            g_objCodeProcessor.ParseBasicStatement(line, lineTokens, False)
            list.AddRange(lineTokens)
        Next
        Assert.Equal({"KEYWORD:End If", "EOL:", "KEYWORD:On Error Resume Next", "EOL:", "KEYWORD:If", "IDENTIFIER:Count", "OPERATOR:>", "NUMBER:1", "KEYWORD:Then", "EOL:"}, Tokens(list))
        ' A backslash escapes nothing in Basic, so the quote after it ends the string.
        list.Clear()
        g_objCodeProcessor.ParseBasicStatement("f = ""C:\"" + Name", list, False)
        Assert.Equal({"IDENTIFIER:f", "TEXT:=", "STRING:""C:\""", "TEXT:+", "IDENTIFIER:Name", "EOL:"}, Tokens(list))
        Assert.True(g_objKeywords.isKeyword("End If", enSupportedLanguages.BASIC) AndAlso g_objKeywords.ConnectionEnd)

        list.Clear()
        Dim inHeader, inAttribute, inComment As Boolean
        g_objCodeProcessor.ParseSharpStatement(enSupportedLanguages.CSHARP, "    else if (count) {", list, inHeader, inAttribute, inComment)
        Assert.Equal({"KEYWORD:else if", "TEXT:(", "IDENTIFIER:count", "TEXT:)", "KEYWORD:{", "EOL:"}, Tokens(list))
        ' A character no rule matches is plain text, not a number.
        list.Clear()
        g_objCodeProcessor.ParseSharpStatement(enSupportedLanguages.CSHARP, "a * b", list, inHeader, inAttribute, inComment)
        Assert.Equal({"IDENTIFIER:a", "TEXT:*", "IDENTIFIER:b", "EOL:"}, Tokens(list))
        Assert.True(g_objKeywords.isKeyword("{", enSupportedLanguages.JSHARP) AndAlso g_objKeywords.ConnectionStart)
        Assert.False(g_objKeywords.isKeyword("foo", enSupportedLanguages.JSHARP))
    End Sub

End Class
