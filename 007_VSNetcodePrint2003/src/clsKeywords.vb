' Looks up source tokens in per-language keyword tables and exposes the layout settings of the
' last match. Each table starts empty and is filled from an XML file in the config folder under
' getAddinPath. A table is loaded the first time isKeyword is asked about that language. A
' successful isKeyword call stores the matched clsKeyword, and the ConnectionStart through
' ExpectOpenBracketAfter properties all read that stored entry, so callers must test a token
' before reading them.
Option Compare Text
Option Strict Off
Option Explicit On 

Imports System.Xml

Friend Class clsKeywords
  Const COMPONENT_NAME As String = "Keywords"

  Dim BasicKeywords As Hashtable
  Dim CSharpKeywords As New Hashtable
  Dim JSharpKeywords As New Hashtable
  ''' <summary>
  ''' This is Nothing until isKeyword first succeeds. A failed lookup leaves the previous match in
  ''' place, so the properties keep describing the last matched keyword. Reading them before any
  ''' match throws NullReferenceException.
  ''' </summary>
  Dim m_CurrentKeyword As clsKeyword

  Public ReadOnly Property ConnectionStart() As Boolean
    Get
      Return m_CurrentKeyword.ConnectionStart
    End Get
  End Property

  Public ReadOnly Property ConnectionMiddle() As Boolean
    Get
      Return m_CurrentKeyword.ConnectionMiddle
    End Get
  End Property

  Public ReadOnly Property ConnectionEnd() As Boolean
    Get
      Return m_CurrentKeyword.ConnectionEnd
    End Get
  End Property

  Public ReadOnly Property TwoWordKeyword() As Boolean
    Get
      Return m_CurrentKeyword.TwoWordKeyword
    End Get
  End Property

  Public ReadOnly Property GetIndentBefore() As Long
    Get
      Return m_CurrentKeyword.IndentBefore

    End Get
  End Property

  Public ReadOnly Property GetIndentAfter() As Long
    Get
      Return m_CurrentKeyword.IndentAfter

    End Get
  End Property

  ''' <summary>
  ''' Writes a numbered dump of a table to the console. Numbering starts at 1 and follows the
  ''' Hashtable's enumeration order, which is unrelated to insertion order.
  ''' </summary>
  Friend Sub PrintIndexAndKeysAndValues(ByVal myList As Hashtable)
    Dim myEnumerator As IDictionaryEnumerator = myList.GetEnumerator()
    Dim i As Integer = 0

    System.Console.WriteLine(vbTab & "-INDEX-" & vbTab & "-KEY-" & vbTab & "-VALUE-")
    While myEnumerator.MoveNext()
      i = i + 1
      System.Console.WriteLine(vbTab & "[{0}]:" & vbTab & "{1}" & vbTab & "{2}", i, myEnumerator.Key, myEnumerator.Value)
    End While
    System.Console.WriteLine()
  End Sub

  Public ReadOnly Property ExpectOpenBracketAfter() As Long
    Get
      Return m_CurrentKeyword.ExpectOpenBracketAfter
    End Get
  End Property

  ''' <summary>
  ''' The token is trimmed but keeps its case, because the Hashtable's default comparer is
  ''' case-sensitive and Option Compare Text does not change it. A table is loaded only while it is
  ''' empty, so if the file is missing or yields no valid entries, the load is retried on every
  ''' call. A Language value outside the three cases falls through and returns False.
  ''' </summary>
  Public Function isKeyword(ByVal Token As String, ByVal Language As enSupportedLanguages) As Boolean
    Dim myToken As String = Trim(Token)
    Select Case Language
      Case enSupportedLanguages.BASIC
        If BasicKeywords.Count = 0 Then LoadLanguageKeywords(enSupportedLanguages.BASIC)
        If BasicKeywords.ContainsKey(myToken) Then
          m_CurrentKeyword = BasicKeywords(myToken)
          Return True
        Else
          Return False
        End If
      Case enSupportedLanguages.CSHARP
        If CSharpKeywords.Count = 0 Then LoadLanguageKeywords(enSupportedLanguages.CSHARP)
        If CSharpKeywords.ContainsKey(myToken) Then
          m_CurrentKeyword = CSharpKeywords(myToken)
          Return True
        Else
          Return False
        End If
      Case enSupportedLanguages.JSHARP
        If JSharpKeywords.Count = 0 Then LoadLanguageKeywords(enSupportedLanguages.JSHARP)
        If JSharpKeywords.ContainsKey(myToken) Then
          m_CurrentKeyword = JSharpKeywords(myToken)
          Return True
        Else
          Return False
        End If
    End Select


  End Function

  ''' <summary>
  ''' Each Keyword element needs Name, Indent, Connect and ExpectOpenBracketAfter attributes. Indent
  ''' must be two numbers; for example, "1,0" gives IndentBefore 1 and IndentAfter 0. Connect must
  ''' be three numbers. An element that fails any check is skipped without notice. The function
  ''' returns True whenever the file exists and parses, even if nothing was added.
  ''' </summary>
  Public Function LoadLanguageKeywords(ByVal Language As enSupportedLanguages) As Boolean
    Dim myKeyword As clsKeyword
    Dim StackPointer As String = ""
    Dim myDoc As New XmlDocument
    Dim myFilename As String
    Dim myKeywordNode As xml.XmlNode
    Dim myKeywordList As xml.XmlNodeList
    Dim myName As String, myConnect As String, myIndents() As String
    Dim myE As String, myC1 As String, myC2 As String, myB As String, myA As String
    Dim myIndent As String, mySplitConnect() As String
    Dim myC3 As String

    Try
      g_objTrace.SetContext(COMPONENT_NAME, "LoadLanguageKeywords", "")

      ' Load file into XmlDocument object
      myFilename = getAddinPath() & "/config/"
      ' Any other Language leaves the path as the bare folder, which File.Exists reports as
      ' absent, so the message branch runs.
      Select Case Language
        Case enSupportedLanguages.BASIC
          myFilename = myFilename & "BasicKeywords.xml"
        Case enSupportedLanguages.CSHARP
          myFilename = myFilename & "CSharpKeywords.xml"
        Case enSupportedLanguages.JSHARP
          myFilename = myFilename & "JSharpKeywords.xml"
      End Select

      If System.IO.File.Exists(myFilename) Then
        myDoc.Load(myFilename)
        myKeywordList = myDoc.SelectNodes("//Keyword")
        For Each myKeywordNode In myKeywordList
          ' A missing attribute makes Attributes(...) return Nothing, so .Value throws; a Name
          ' already in the table makes Hashtable.Add throw. Both are caught here, so only that
          ' element is dropped, and the first entry with a given name wins.
          Try
            myKeyword = New clsKeyword
            myName = myKeywordNode.Attributes("Name").Value()
            ' remove tabs from name
            myName = myName.Replace(vbTab, "").Trim()

            myIndent = Trim(myKeywordNode.Attributes("Indent").Value())
            myConnect = Trim(myKeywordNode.Attributes("Connect").Value())
            myE = Trim(myKeywordNode.Attributes("ExpectOpenBracketAfter").Value())
            myIndents = myIndent.Split(",")
            If myIndents.Length <> 2 Then
            Else
              myB = Trim(myIndents(0))
              myA = Trim(myIndents(1))
              If Not IsNumeric(myB) Then
              Else
                If Not IsNumeric(myA) Then
                Else
                  ' These values are kept only if the Connect checks below also pass, because the
                  ' keyword is stored inside the innermost branch.
                  With myKeyword
                    .Name = myName
                    ' Under Option Strict Off, the numeric strings convert implicitly to the
                    ' Integer fields.
                    .IndentBefore = myB
                    .IndentAfter = myA
                    ' A name with an inner space, such as "End If", marks a two-word keyword. Tab
                    ' removal and Trim ran first, so only interior spaces count.
                    .TwoWordKeyword = InStr(myName, " ") > 0

                  End With
                  mySplitConnect = myConnect.Split(",")
                  If mySplitConnect.Length <> 3 Then
                  Else
                    myC1 = Trim(mySplitConnect(0))
                    myC2 = Trim(mySplitConnect(1))
                    myC3 = Trim(mySplitConnect(2))
                    If Not IsNumeric(myC1) Then
                    Else
                      If Not IsNumeric(myC2) Then
                      Else
                        If Not IsNumeric(myC3) Then
                        Else
                          With myKeyword
                            .Name = myName
                            .IndentBefore = myB
                            .IndentAfter = myA
                            .TwoWordKeyword = InStr(myName, " ") > 0
                            ' Each flag is True only for exactly "1". For example, Connect "1, 0,
                            ' 2" passes the numeric checks and yields start True, middle False and
                            ' end False.
                            .ConnectionStart = (myC1 = "1")
                            .ConnectionMiddle = (myC2 = "1")
                            .ConnectionEnd = (myC3 = "1")
                            ' ExpectOpenBracketAfter is not checked for being numeric; any value
                            ' other than "1" gives False.
                            .ExpectOpenBracketAfter = (myE = "1")
                          End With
                          Select Case Language
                            Case enSupportedLanguages.BASIC
                              BasicKeywords.Add(myName, myKeyword)
                            Case enSupportedLanguages.CSHARP
                              CSharpKeywords.Add(myName, myKeyword)
                            Case enSupportedLanguages.JSHARP
                              JSharpKeywords.Add(myName, myKeyword)
                          End Select
                        End If
                      End If
                    End If
                  End If
                End If
              End If
            End If
          Catch ex As System.Exception
            ' move to next node
          End Try
        Next
        LoadLanguageKeywords = True
      Else
        MsgBox("Visual Basic .NET keywords file '" & myFilename & "' does not exist. Reinstalling VSNETcxocePrint may fix the problem")
        LoadLanguageKeywords = False
        Exit Function
      End If
    Catch SYSex As System.SystemException
      ShowError(SYSex, StackPointer)
      LoadLanguageKeywords = False
    End Try
  End Function

  Public Sub New()
    BasicKeywords = New Hashtable
  End Sub
End Class

''' <summary>
''' Plain data record for one keyword, filled by LoadLanguageKeywords and read through clsKeywords'
''' properties.
''' </summary>
Friend Class clsKeyword
  Public Name As String
  Public IndentBefore As Integer
  Public IndentAfter As Integer
  Public TwoWordKeyword As Boolean
  Public ConnectionStart As Boolean
  Public ConnectionMiddle As Boolean
  Public ConnectionEnd As Boolean
  Public ExpectOpenBracketAfter As Boolean
End Class
