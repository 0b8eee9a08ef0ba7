Imports VSNetcodePrint2003

''' <summary>Regions that the editor shows collapsed print collapsed.</summary>
Public Class OutliningTests

    <Theory>
    <InlineData("VbApp/Module1.vb", 15, 24, "Reset")>
    <InlineData("CsApp/Program.cs", 15, 21, "name")>
    Public Sub CollapsedRegionPrintsAsItsFramedBannerAndSkipsItsLines(file As String, first As Integer, last As Integer, hidden As String)
        ' The asserts read each item as a string array. Field 0 is a kind: "T" text, "P" picture
        ' or "R" rectangle. Fields 1 to 4 are X, Y, width and height, field 7 is a font name, and
        ' field 11 is the text.
        Dim items As List(Of String()) = PreviewItem(file)
        Dim texts As List(Of String()) = items.Where(Function(i) i(0) = "T").ToList()
        ' Single throws unless "Helpers" prints exactly once, so the collapsed region must yield
        ' one banner and no second copy of its name.
        Dim banner As String() = texts.Single(Function(i) i(11).Trim() = "Helpers")
        Assert.Equal(g_ObjFonts.Font(enFONTS.FONT_OUTLINES).Name, banner(7))
        ' The banner carries its own line number; the hidden lines print nothing, and numbering goes on.
        Assert.Contains(texts, Function(i) i(11) = first.ToString("00000") AndAlso Math.Abs(Y(i) - Y(banner)) < H(banner))
        ' Line numbers print as five digits, so 16 becomes "00016". Every number after the first
        ' up to the last must be absent.
        For n As Integer = first + 1 To last
            Assert.DoesNotContain(texts, Function(i) i(11) = n.ToString("00000"))
        Next
        ' Numbering resumes at last + 1 ("00025" for Module1.vb), so the hidden lines are skipped
        ' rather than renumbered.
        Assert.Contains(texts, Function(i) i(11) = (last + 1).ToString("00000"))
        Assert.DoesNotContain(texts, Function(i) i(11) = hidden)
        ' The plus picture in the line-number gutter, and a frame round the banner.
        Assert.Contains(items, Function(i) i(0) = "P" AndAlso X(i) < X(banner) AndAlso Math.Abs(Y(i) - Y(banner)) < H(banner))
        ' The frame starts at or right of the banner's left edge, reaches at least its right edge,
        ' and sits on the same row.
        Assert.Contains(items, Function(i) i(0) = "R" AndAlso X(i) >= X(banner) AndAlso X(i) + W(i) >= X(banner) + W(banner) AndAlso Math.Abs(Y(i) - Y(banner)) < H(banner))
    End Sub

    ''' <summary>
    ''' Fields are parsed with the invariant culture, so a decimal point reads the same under any
    ''' locale.
    ''' </summary>
    Private Shared Function X(i As String()) As Double
        Return Double.Parse(i(1), Globalization.CultureInfo.InvariantCulture)
    End Function
    Private Shared Function Y(i As String()) As Double
        Return Double.Parse(i(2), Globalization.CultureInfo.InvariantCulture)
    End Function
    Private Shared Function W(i As String()) As Double
        Return Double.Parse(i(3), Globalization.CultureInfo.InvariantCulture)
    End Function
    Private Shared Function H(i As String()) As Double
        Return Double.Parse(i(4), Globalization.CultureInfo.InvariantCulture)
    End Function

End Class
