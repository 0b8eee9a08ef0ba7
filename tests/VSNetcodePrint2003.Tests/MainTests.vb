Imports VSNetcodePrint2003
Imports VSNetcodePrint2003.Main

''' <summary>Main's helpers, and the parsers recognising keywords from the shipped keyword files.</summary>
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
        Assert.True(g_objKeywords.isKeyword("End If", enSupportedLanguages.BASIC) AndAlso g_objKeywords.ConnectionEnd)

        list.Clear()
        Dim inHeader, inAttribute, inComment As Boolean
        g_objCodeProcessor.ParseSharpStatement(enSupportedLanguages.CSHARP, "    else if (count) {", list, inHeader, inAttribute, inComment)
        Assert.Equal({"KEYWORD:else if", "TEXT:(", "IDENTIFIER:count", "TEXT:)", "KEYWORD:{", "EOL:"}, Tokens(list))
        Assert.True(g_objKeywords.isKeyword("{", enSupportedLanguages.JSHARP) AndAlso g_objKeywords.ConnectionStart)
        Assert.False(g_objKeywords.isKeyword("foo", enSupportedLanguages.JSHARP))

        list.Clear()
        Dim state As Parsing_State = Parsing_State.Parsing_selector
        Call New clsCssProcessor().ParseStatement(enSupportedLanguages.NONE, state, "h1 { color: red; }", list, inComment)
        Assert.Equal({"CSS_SELECTOR:h1", "TEXT:{", "CSS_PROPERTY_NAME:color", "TEXT::", "CSS_PROPERTY_VALUE:red", "TEXT:;", "TEXT:}", "EOL:"}, Tokens(list))
    End Sub

    <Fact>
    Public Sub GetNextCharConsumesAndPeekDoesNot()
        Dim text As String = "ab"
        Assert.Equal("a", PeekNextChar(text))
        Assert.Equal("a", GetNextChar(text))
        Assert.Equal("b", text)
        Assert.Equal("b", GetNextChar(text))
        ' An exhausted text gives the end of line that ends the parsers' loops.
        Assert.Equal(vbCr, PeekNextChar(text))
        Assert.Equal(vbCr, GetNextChar(text))
        Assert.Equal("", text)
    End Sub

    <Fact>
    Public Sub TabsExpandToTheNextTabStopOfEachLine()
        Assert.Equal("a   b       c", ReplaceTabsWithSpaces("a" & vbTab & "b" & vbTab & vbTab & "c", 4, enSupportedLanguages.NONE))
        Assert.Equal("abcd    e" & vbCrLf & "    f", ReplaceTabsWithSpaces("abcd" & vbTab & "e" & vbCrLf & vbTab & "f", 4, enSupportedLanguages.NONE))
        Assert.Equal(vbTab & "x", ReplaceTabsWithSpaces(vbTab & "x", 0, enSupportedLanguages.NONE))
    End Sub

    <Fact>
    Public Sub ExcludeFileMatchesLikePatternsAndSkipsComments()
        Dim saved As String = g_objOptions.ExcludeFiles
        Dim pattern As String = ""
        Try
            g_objOptions.ExcludeFiles = "'*" & vbCrLf & "//*" & vbCrLf & vbCrLf & "  *.designer.vb  " & vbLf & "*/obj/*"
            Assert.True(ExcludeFile("/src/Form1.Designer.vb", pattern))
            Assert.Equal("*.designer.vb", pattern)
            Assert.True(ExcludeFile("/src/obj/x.vb", pattern))
            Assert.Equal("*/obj/*", pattern)
            Assert.False(ExcludeFile("//share/Module1.vb", pattern))
            Assert.False(ExcludeFile("'quoted.vb", pattern))
        Finally
            g_objOptions.ExcludeFiles = saved
        End Try
    End Sub

    <Fact>
    Public Sub ProjectAndItemKindsOfTheSampleSolution()
        Dim ide As IdeHost.Ide = StartIde()
        Try
            Dim vb As EnvDTE.Project = Nothing, cs As EnvDTE.Project = Nothing
            For Each p As EnvDTE.Project In ide.DTE.Solution.Projects
                If p.Name = "VbApp" Then vb = p Else cs = p
            Next
            Assert.True(isVBProject(vb) And Not isCSharpProject(vb) And Not isJSharpProject(vb) And Not isASPProject(vb))
            Assert.True(isCSharpProject(cs) And Not isVBProject(cs))
            Assert.False(isVBProject(Nothing))

            Dim kinds As New List(Of String)
            For Each pi As EnvDTE.ProjectItem In vb.ProjectItems
                kinds.Add(pi.Name & ":" & hasFileCodeModel(pi) & isASPxProjectItem(pi) & isStyleSheetProjectItem(pi) & isXMLProjectItem(pi))
            Next
            Assert.Contains("Module1.vb:TrueFalseFalseFalse", kinds)
            Assert.Contains("Page.aspx:FalseTrueFalseFalse", kinds)
            Assert.Contains("Site.css:FalseFalseTrueFalse", kinds)
            Assert.Contains("Data.xml:FalseFalseFalseTrue", kinds)
            Dim files As Integer = Directory.GetFiles(getProjectDirectory(vb)).Count(Function(f) Not f.EndsWith(".vbproj"))
            Assert.Equal(CLng(files), getProjectItemCount(vb.ProjectItems, 0))
        Finally
            StopIde(ide)
        End Try
    End Sub

End Class
