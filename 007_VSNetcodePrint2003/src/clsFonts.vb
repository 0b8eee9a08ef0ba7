' Keeps a case-insensitive table of clsFont objects on top of DictionaryBase's hashtable, keyed by
' each font's FontFor text upper-cased. Every add, remove, lookup and containment test upper-cases
' its key first, so "Comment" and "COMMENT" reach the same entry. toFontEnum and FromFontEnum
' translate between those display names and enFONTS values, and Font(enFONTS) goes through
' FromFontEnum to find its key. Both translators set a trace context before matching, and they
' hand failures to ShowError rather than raising them to the caller.
Option Compare Text

Imports VSNetcodePrint2003.enums

Friend Class clsFonts
    Inherits Collections.DictionaryBase

    ''' <summary>
    ''' Passed to the trace context by both translators so their log entries name this class.
    ''' </summary>
    Private COMPONENT_NAME As String = "clsFonts"

    ''' <summary>
    ''' Keys the entry by Font.FontFor upper-cased; the underlying hashtable throws
    ''' ArgumentException when that key is already present, so overwrite an existing entry with
    ''' Replace instead.
    ''' </summary>
    Public Sub Add(ByVal Font As clsFont)
        MyBase.Dictionary.Add(Font.FontFor.ToUpper, Font)
    End Sub
    ''' <summary>
    ''' Builds a new clsFont from the parts and stores it under FontFor upper-cased, with the same
    ''' duplicate-key rule as the other Add.
    ''' </summary>
    Public Sub Add(ByVal FontFor As String, _
                    ByVal ID As Integer, _
                    ByVal DisplayName As String, _
                    ByVal FontName As String, _
                    ByVal FontSize As Integer, _
                    ByVal FontForeground As System.Drawing.Color, _
                    ByVal FontBackground As System.Drawing.Color, _
                    ByVal FontBold As Boolean, _
                    ByVal FontItalic As Boolean, _
                    ByVal FontUnderlined As Boolean, _
                    ByVal IndividuallySet As Boolean, _
                    ByVal ASPNETFont As Boolean)

        MyBase.Dictionary.Add(FontFor.ToUpper, New clsFont(FontFor, _
                                                            ID, _
                                                            DisplayName, _
                                                            FontName, _
                                                            FontSize, _
                                                            FontForeground, _
                                                            FontBackground, _
                                                            FontBold, _
                                                            FontItalic, _
                                                            FontUnderlined, _
                                                            IndividuallySet, _
                                                            ASPNETFont))
    End Sub
    ''' <summary>
    ''' Removing a key that is absent does nothing.
    ''' </summary>
    Public Sub Remove(ByVal FontFor As String)
        MyBase.Dictionary.Remove(FontFor.ToUpper)
    End Sub
    Public Sub Remove(ByVal Font As clsFont)
        MyBase.Dictionary.Remove(Font.FontFor.ToUpper)
    End Sub
    ''' <summary>
    ''' Remove runs first so the following Add cannot hit a duplicate key, which lets this work
    ''' whether or not the font was already present.
    ''' </summary>
    Public Sub Replace(ByVal Font As clsFont)
        MyBase.Dictionary.Remove(Font.FontFor.ToUpper)
        Me.Add(Font)
    End Sub
    Public Function Contains(ByVal Font As clsFont) As Boolean
        Return MyBase.Dictionary.Contains(Font.FontFor.ToUpper)
    End Function
    Public Function Contains(ByVal FontFor As String) As Boolean
        Return MyBase.Dictionary.Contains(FontFor.ToUpper)
    End Function
    ''' <summary>
    ''' Checks Contains first and returns Nothing for an unknown name; FontFor itself must not be
    ''' Nothing, since ToUpper is called on it.
    ''' </summary>
    Public Function Font(ByVal FontFor As String) As clsFont
        If Contains(FontFor) Then
            Return CType(MyBase.Dictionary(FontFor.ToUpper), clsFont)
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' There is no Contains check here: the enum is turned into its name, for example
    ''' FONT_CSS_SELECTOR into "CSS SELECTOR", and looked up directly, so a name with no entry
    ''' yields Nothing from the hashtable indexer. An unmapped enum value makes FromFontEnum return
    ''' "Text", so the lookup falls back to the TEXT entry.
    ''' </summary>
    Public Function Font(ByVal FontFor As enFONTS) As clsFont
        Return CType(MyBase.Dictionary(Me.FromFontEnum(FontFor).ToUpper), clsFont)
    End Function
    Public Sub RemoveAll()
        MyBase.Dictionary.Clear()
    End Sub
    ''' <summary>
    ''' Returns the hashtable's key collection, which holds the upper-cased keys.
    ''' </summary>
    Public Function Keys() As System.Collections.ICollection
        Return (MyBase.Dictionary.Keys())
    End Function
    ''' <summary>
    ''' Lists each upper-cased key followed by CR LF, in hashtable order rather than insertion
    ''' order; an empty collection gives an empty string.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim KeyEnum As System.Collections.IDictionaryEnumerator
        Dim S As String = ""
        KeyEnum = Me.Keys.GetEnumerator
        While KeyEnum.MoveNext()
            S = S & KeyEnum.Key & vbCrLf
        End While
        Return S
    End Function

    ''' <summary>
    ''' Matches Name case-insensitively against the fixed display names and returns the matching
    ''' enum. An unknown name raises error 999 inside the Try, and the Catch sends it to ShowError;
    ''' the function then ends without a Return, so the caller gets the enum's default value.
    ''' </summary>
    Friend Function toFontEnum(ByVal Name As String) As enFONTS
        Dim ExitProc As String = ""
        Try
            Main.g_objTrace.SetContext(COMPONENT_NAME, "toFontEnum")

            Select Case Name.ToUpper
                Case "TEXT" : Return enFONTS.FONT_TEXT
                Case "CLASS MODULE HEADER" : Return enFONTS.FONT_CLASS_MODULE_HEADER
                Case "COLLAPSIBLE TEXT" : Return enFONTS.FONT_COLLAPSIBLE_TEXT
                Case "COMMENT" : Return enFONTS.FONT_COMMENT
                Case "CSS PROPERTY NAME" : Return enFONTS.FONT_CSS_PROPERTY_NAME
                Case "CSS PROPERTY VALUE" : Return enFONTS.FONT_CSS_PROPERTY_VALUE
                Case "CSS SELECTOR" : Return enFONTS.FONT_CSS_SELECTOR
                Case "CSS STRING VALUE" : Return enFONTS.FONT_CSS_STRING_VALUE
                Case "EXCLUDED CODE" : Return enFONTS.FONT_EXCLUDED_CODE
                Case "FUNCTION BLOCK START" : Return enFONTS.FONT_FUNCTION_BLOCK_START
                Case "HTML ATTRIBUTE NAME" : Return enFONTS.FONT_HTML_ATTRIBUTE_NAME
                Case "HTML ATTRIBUTE VALUE" : Return enFONTS.FONT_HTML_ATTRIBUTE_VALUE
                Case "HTML COMMENT" : Return enFONTS.FONT_HTML_COMMENT
                Case "HTML ELEMENT NAME" : Return enFONTS.FONT_HTML_ELEMENT_NAME
                Case "HTML ENTITY" : Return enFONTS.FONT_HTML_ENTITY
                Case "HTML OPERATOR" : Return enFONTS.FONT_HTML_OPERATOR
                Case "HTML SERVER-SIDE SCRIPT" : Return enFONTS.FONT_HTML_SERVER_SIDE_SCRIPT
                Case "HTML STRING" : Return enFONTS.FONT_HTML_STRING
                Case "HTML TAG DELIMITER" : Return enFONTS.FONT_HTML_TAG_DELIMITER
                Case "HTML TAG TEXT" : Return enFONTS.FONT_HTML_TAG_TEXT
                Case "IDENTIFIER" : Return enFONTS.FONT_IDENTIFIER
                Case "INDICATOR MARGIN" : Return enFONTS.FONT_INDICATOR_MARGIN
                Case "KEYWORD" : Return enFONTS.FONT_KEYWORD
                Case "LINE NUMBERS" : Return enFONTS.FONT_LINE_NUMBERS
                Case "NAMESPACE" : Return enFONTS.FONT_NAMESPACE
                Case "NUMBER" : Return enFONTS.FONT_NUMBER
                Case "OPERATOR" : Return enFONTS.FONT_OPERATOR
                Case "OUTLINES" : Return enFONTS.FONT_OUTLINES
                Case "PAGE HEADER" : Return enFONTS.FONT_PAGE_HEADER
                Case "PLAIN TEXT" : Return enFONTS.FONT_PLAIN_TEXT
                Case "PREPROCESSOR KEYWORD" : Return enFONTS.FONT_PREPROCESSOR_KEYWORD
                Case "PROCEDURE HEADER" : Return enFONTS.FONT_PROCEDURE_HEADER
                Case "PROJECT INFORMATION" : Return enFONTS.FONT_PROJECT_INFORMATION
                Case "READ-ONLY REGION" : Return enFONTS.FONT_READ_ONLY_REGION
                Case "SQL DML MARKER" : Return enFONTS.FONT_SQL_DML_MARKER
                Case "STALE CODE" : Return enFONTS.FONT_STALE_CODE
                Case "STRING" : Return enFONTS.FONT_STRING
                Case "TABLE OF CONTENTS" : Return enFONTS.FONT_TABLE_OF_CONTENTS
                Case "USER KEYWORD" : Return enFONTS.FONT_USER_KEYWORD
                Case "VISIBLE WHITESPACE" : Return enFONTS.FONT_VISIBLE_WHITESPACE
                Case "WIZARD CODE" : Return enFONTS.FONT_WIZARD_CODE
                Case "XML DOC COMMENT" : Return enFONTS.FONT_XML_DOC_COMMENT
                Case "XML TAG" : Return enFONTS.FONT_XML_TAG
                Case Else
                    Err.Raise(999, "toFontEnum", Name & " cannot be translated to FontFor ENUMS")

            End Select
        Catch ex As Exception
            ShowError(ex, ExitProc)
        End Try
    End Function
    ''' <summary>
    ''' Works as the inverse of toFontEnum, giving the upper-case display name used as a dictionary
    ''' key. The result starts as an empty string. Any enum value with no Case reaches Err.Raise,
    ''' which jumps to the Catch; the Catch reports through ShowError and sets the result to "Text".
    ''' </summary>
    Friend Function FromFontEnum(ByVal FontFor As enFONTS) As String
        Dim ExitProc As String = ""
        FromFontEnum = ""
        Try
            Main.g_objTrace.SetContext(COMPONENT_NAME, "FromFontEnum")

            Select Case FontFor
                Case enFONTS.FONT_TEXT : FromFontEnum = "TEXT"
                Case enFONTS.FONT_CLASS_MODULE_HEADER : FromFontEnum = "CLASS MODULE HEADER"
                Case enFONTS.FONT_COLLAPSIBLE_TEXT : FromFontEnum = "COLLAPSIBLE TEXT"
                Case enFONTS.FONT_COMMENT : FromFontEnum = "COMMENT"
                Case enFONTS.FONT_CSS_PROPERTY_NAME : FromFontEnum = "CSS PROPERTY NAME"
                Case enFONTS.FONT_CSS_PROPERTY_VALUE : FromFontEnum = "CSS PROPERTY VALUE"
                Case enFONTS.FONT_CSS_SELECTOR : FromFontEnum = "CSS SELECTOR"
                Case enFONTS.FONT_CSS_STRING_VALUE : FromFontEnum = "CSS STRING VALUE"
                Case enFONTS.FONT_EXCLUDED_CODE : FromFontEnum = "EXCLUDED CODE"
                Case enFONTS.FONT_FUNCTION_BLOCK_START : FromFontEnum = "FUNCTION BLOCK START"
                Case enFONTS.FONT_HTML_ATTRIBUTE_NAME : FromFontEnum = "HTML ATTRIBUTE NAME"
                Case enFONTS.FONT_HTML_ATTRIBUTE_VALUE : FromFontEnum = "HTML ATTRIBUTE VALUE"
                Case enFONTS.FONT_HTML_COMMENT : FromFontEnum = "HTML COMMENT"
                Case enFONTS.FONT_HTML_ELEMENT_NAME : FromFontEnum = "HTML ELEMENT NAME"
                Case enFONTS.FONT_HTML_ENTITY : FromFontEnum = "HTML ENTITY"
                Case enFONTS.FONT_HTML_OPERATOR : FromFontEnum = "HTML OPERATOR"
                Case enFONTS.FONT_HTML_SERVER_SIDE_SCRIPT : FromFontEnum = "HTML SERVER-SIDE SCRIPT"
                Case enFONTS.FONT_HTML_STRING : FromFontEnum = "HTML STRING"
                Case enFONTS.FONT_HTML_TAG_DELIMITER : FromFontEnum = "HTML TAG DELIMITER"
                Case enFONTS.FONT_HTML_TAG_TEXT : FromFontEnum = "HTML TAG TEXT"
                Case enFONTS.FONT_IDENTIFIER : FromFontEnum = "IDENTIFIER"
                Case enFONTS.FONT_INDICATOR_MARGIN : FromFontEnum = "INDICATOR MARGIN"
                Case enFONTS.FONT_KEYWORD : FromFontEnum = "KEYWORD"
                Case enFONTS.FONT_LINE_NUMBERS : FromFontEnum = "LINE NUMBERS"
                Case enFONTS.FONT_NAMESPACE : FromFontEnum = "NAMESPACE"
                Case enFONTS.FONT_NUMBER : FromFontEnum = "NUMBER"
                Case enFONTS.FONT_OUTLINES : FromFontEnum = "OUTLINES"
                Case enFONTS.FONT_OPERATOR : FromFontEnum = "OPERATOR"
                Case enFONTS.FONT_PAGE_HEADER : FromFontEnum = "PAGE HEADER"
                Case enFONTS.FONT_PLAIN_TEXT : FromFontEnum = "PLAIN TEXT"
                Case enFONTS.FONT_PREPROCESSOR_KEYWORD : FromFontEnum = "PREPROCESSOR KEYWORD"
                Case enFONTS.FONT_PROCEDURE_HEADER : FromFontEnum = "PROCEDURE HEADER"
                Case enFONTS.FONT_PROJECT_INFORMATION : FromFontEnum = "PROJECT INFORMATION"
                Case enFONTS.FONT_READ_ONLY_REGION : FromFontEnum = "READ-ONLY REGION"
                Case enFONTS.FONT_SQL_DML_MARKER : FromFontEnum = "SQL DML MARKER"
                Case enFONTS.FONT_STALE_CODE : FromFontEnum = "STALE CODE"
                Case enFONTS.FONT_STRING : FromFontEnum = "STRING"
                Case enFONTS.FONT_TABLE_OF_CONTENTS : FromFontEnum = "TABLE OF CONTENTS"
                Case enFONTS.FONT_USER_KEYWORD : FromFontEnum = "USER KEYWORD"
                Case enFONTS.FONT_VISIBLE_WHITESPACE : FromFontEnum = "VISIBLE WHITESPACE"
                Case enFONTS.FONT_WIZARD_CODE : FromFontEnum = "WIZARD CODE"
                Case enFONTS.FONT_XML_DOC_COMMENT : FromFontEnum = "XML DOC COMMENT"
                Case enFONTS.FONT_XML_TAG : FromFontEnum = "XML TAG"
                Case Else
                    Err.Raise(999, "FromFontEnum", FontFor.ToString & " cannot be translated to FontFor ENUMS")
                    FromFontEnum = "Text"

            End Select
        Catch ex As Exception
            ShowError(ex, ExitProc)
            FromFontEnum = "Text"
        End Try
        ' Runs after the Try on every path, logging for example "FONT_KEYWORD = KEYWORD".
        g_objTrace.LogTrace(FontFor.ToString() & " = " & FromFontEnum)
    End Function

    ''' <summary>
    ''' Default indexer. Get returns Nothing for an unknown name. Set adds or overwrites under the
    ''' upper-cased FontFor argument without checking that it matches Value.FontFor, which is the
    ''' key that Add, Remove and Replace use.
    ''' </summary>
    Default Public Property Item(ByVal FontFor As String) As clsFont
        Get
            Return CType(MyBase.Dictionary(FontFor.ToUpper), clsFont)
        End Get
        Set(ByVal Value As clsFont)
            MyBase.Dictionary(FontFor.ToUpper) = Value
        End Set
    End Property

End Class
