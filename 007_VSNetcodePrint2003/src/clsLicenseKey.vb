' Builds and checks five-part, dash-separated license keys: a product code, an expiry stored as a
' day count from a fixed base date, user data, and two CRC-16 signatures. CreateKey first signs
' the three data parts together with the licensee and a private string PK. It then scrambles the
' parts with the bit swaps registered through AddSwapBits, and finally signs the scrambled parts
' with the licensee again. TestKey checks only that outer signature. ValidateKey also reverses the
' swaps in the opposite order and recomputes the inner signature by feeding the parts through CRC
' in turn. Keys made and checked by different instances agree only if both registered the same
' swaps in the same order.
Option Compare Text
Option Strict Off
Option Explicit On 

Friend Class clsLicenseKey

  ' Class contains the properties and functions necessary to validate
  ' a software license key.

  ' For work with Component
  Private Const COMPONENT As String = "LicenseKey"

  ''' <summary>
  ''' Index of each part in the segment arrays; this order matches the dash-separated order of the
  ''' key text.
  ''' </summary>
  Enum Segments
    iProdCode = 0
    iExpire = 1
    iUserData = 2
    iCRC = 3
    iCRC2 = 4
  End Enum

  ''' <summary>
  ''' One registered swap: two segment indexes in the range 0-3 and two bit positions in the range
  ''' 0-15, as enforced by AddSwapBits.
  ''' </summary>
  Friend Structure TBits
    Friend iWord1 As Byte
    Friend iBit1 As Byte
    Friend iWord2 As Byte
    Friend iBit2 As Byte
  End Structure


  ''' <summary>
  ''' Holds m_nSwaps registered swaps. It stays empty until AddSwapBits is called, and until then
  ''' the swap loops in CreateKey and ValidateKey do nothing.
  ''' </summary>
  Private m_Bits() As TBits
  Private m_nSwaps As Integer

  ''' <summary>
  ''' Win32 routine from imagehlp that computes a PE image's checksum; it is used only by
  ''' ExeIsPatched.
  ''' </summary>
  Private Declare Function MapFileAndCheckSumA Lib "IMAGEHLP.DLL" (ByVal Filename As String, _
     ByVal HeaderSum As Long, ByVal CheckSum As Long) As Long

  Friend Enum MapFileChecksumErrors
    CHECKSUM_SUCCESS = 0
    CHECKSUM_OPEN_FAILURE = 1
    CHECKSUM_MAP_FAILURE = 2
    CHECKSUM_MAPVIEW_FAILURE = 3
    CHECKSUM_UNICODE_FAILURE = 4
  End Enum

  Friend Function CreateKey(ByVal PK As String, ByVal Licensee As String, _
                            ByVal ProductCode As Integer, ByVal ExpireDate As Date, _
                            ByVal UserData As Integer) As String

    Dim i As Integer
    Dim KeySeg(4) As String

    KeySeg(Segments.iProdCode) = HexWORD(ProductCode)
    ' Expiry is stored as whole days after the base date, so an expiry 30 days after it gives 30.
    KeySeg(Segments.iExpire) = HexWORD(DateDiff("d", DateValue(#1/1/1970#), DateValue(ExpireDate)))
    KeySeg(Segments.iUserData) = HexWORD(UserData)

    ' The inner signature covers the licensee, the three data parts and PK, all uppercased, so the
    ' letter case of the licensee name does not matter.
    KeySeg(Segments.iCRC) = HexWORD(CRC(UCase(Licensee & KeySeg(Segments.iProdCode) & _
                                               KeySeg(Segments.iExpire) & _
                                               KeySeg(Segments.iUserData) & _
                                               PK)))

    ' Swaps run here in registration order; ValidateKey undoes them in reverse order.
    For i = 0 To m_nSwaps - 1
      SwapBit(m_Bits(i), KeySeg)
    Next

    ' The outer signature leaves PK out, so TestKey can check it without the private string.
    KeySeg(Segments.iCRC2) = HexWORD(CRC(UCase(Licensee & KeySeg(Segments.iProdCode) & _
                                                KeySeg(Segments.iExpire) & _
                                                KeySeg(Segments.iUserData) & _
                                                KeySeg(Segments.iCRC))))
    CreateKey = UCase(KeySeg(Segments.iProdCode) & "-" & _
                      KeySeg(Segments.iExpire) & "-" & _
                      KeySeg(Segments.iUserData) & "-" & _
                      KeySeg(Segments.iCRC) & "-" & _
                      KeySeg(Segments.iCRC2))
  End Function

  Friend Function TestKey(ByVal LicenseKey As String, ByVal Licensee As String) As Boolean
    ' Placeholder array; SplitKey replaces it through its ByRef parameter.
    Dim KeySegs(0) As String
    Dim l_PreSig As Long
    Try
      If SplitKey(LicenseKey, KeySegs) Then
        l_PreSig = CRC(UCase(Licensee & KeySegs(Segments.iProdCode) & _
                             KeySegs(Segments.iExpire) & _
                             KeySegs(Segments.iUserData) & _
                             KeySegs(Segments.iCRC)))

        ' Any exception leaves TestKey at its default value of False.
        TestKey = (l_PreSig = SegmentValue(KeySegs(Segments.iCRC2)))
      Else
        TestKey = False
      End If
      Exit Function
    Catch Ex As Exception
      Exit Function
    End Try

  End Function

  ' Validate the license key by examining the bits
  Friend Function ValidateKey(ByVal LicenseKey As String, _
    ByVal PK As String, _
    ByVal Licensee As String, _
    ByVal ProductCode As Integer, _
    Optional ByVal ExpireDate As Date = #1/1/2001#, _
    Optional ByVal UserData As Long = 0) As Boolean

    Dim i As Integer
    Dim KeySegs(0) As String
    Dim l_PreSig As Long
    Dim l_Sig As Long
    Dim l_Sig2 As Long
    Dim l_Sig3 As Long
    Dim StackPointer As String = ""

    Try
      If Not SplitKey(LicenseKey, KeySegs) Then
        ValidateKey = False
        Exit Function
      End If

      ' SplitKey has already uppercased the segments, so this CRC matches the one TestKey
      ' computes.
      l_PreSig = CRC(UCase(Licensee) & _
                     KeySegs(Segments.iProdCode) & _
                     KeySegs(Segments.iExpire) & _
                     KeySegs(Segments.iUserData) & _
                     KeySegs(Segments.iCRC))

      If l_PreSig <> SegmentValue(KeySegs(Segments.iCRC2)) Then
        ValidateKey = False
        Exit Function
      End If


      ' Now unswap the bits and start seeding the CRCs.
      For i = m_nSwaps - 1 To 0 Step -1                           ' put the bits back into place
        SwapBit(m_Bits(i), KeySegs)
      Next

      ' Reseeding with the licensee's CRC happens only when ProductCode matches the key. Otherwise
      ' l_PreSig stays the outer signature, and the chain below cannot reproduce the inner one.
      If ProductCode = SegmentValue(KeySegs(Segments.iProdCode)) Then If SegmentValue(KeySegs(Segments.iCRC2)) = l_PreSig Then l_PreSig = CRC(UCase(Licensee))
      ' Feeding each part in turn, with the previous result as the seed, continues one CRC over
      ' licensee, product code, expiry, user data and PK. This is the same sequence CreateKey
      ' hashes as a single string.
      l_Sig = CRC(UCase(KeySegs(Segments.iProdCode)), l_PreSig)
      l_Sig2 = CRC(UCase(KeySegs(Segments.iExpire)), l_Sig)
      l_Sig2 = CRC(UCase(KeySegs(Segments.iUserData)), l_Sig2)
      l_Sig3 = CRC(UCase(PK), l_Sig2)
      ' When the inner signature differs, the function ends with its default False. Any exception
      ' is reported through ShowError and also returns False.
      If l_Sig3 = SegmentValue(KeySegs(Segments.iCRC)) Then
        ExpireDate = DateAdd("d", SegmentValue(KeySegs(Segments.iExpire)), #1/1/1970#)
        UserData = SegmentValue(KeySegs(Segments.iUserData))
        ValidateKey = True
      End If


    Catch Ex As Exception
      ShowError(Ex, StackPointer)
    End Try
  End Function

  ''' <summary>
  ''' Appends one swap. Word values address only the first four segments, so the outer signature
  ''' segment is never scrambled. Out-of-range values raise error 5.
  ''' </summary>
  Friend Sub AddSwapBits(ByVal Word1 As Long, ByVal Bit1 As Long, _
                         ByVal Word2 As Long, ByVal Bit2 As Long)

    If m_nSwaps = 0 Then
      ReDim m_Bits(0 To m_nSwaps)
    Else
      ReDim Preserve m_Bits(0 To m_nSwaps)
    End If
    m_nSwaps = m_nSwaps + 1

    If Word1 < 0 Or Word1 > 3 Or Word2 < 0 Or Word2 > 3 Then
      Err.Raise(5, COMPONENT, "Word specification is not within 0-3.")
    End If

    If Bit1 < 0 Or Bit1 > 15 Or Bit2 < 0 Or Bit2 > 15 Then
      Err.Raise(5, COMPONENT, "Bit specification is not within 0-15.")
    End If

    With m_Bits(m_nSwaps - 1)
      .iWord1 = CByte(Word1)
      .iBit1 = CByte(Bit1)
      .iWord2 = CByte(Word2)
      .iBit2 = CByte(Bit2)
    End With

  End Sub

  ''' <summary>
  ''' Requires at least one dash and exactly five parts after splitting with a limit of 5. Extra
  ''' dashes stay inside the last part; for example, "A-B-C-D-E-F" gives a last part of "E-F".
  ''' </summary>
  Private Function SplitKey(ByVal LicenseKey As String, ByRef KeySegs() As String) As Boolean

    If InStr(LicenseKey, "-") = 0 Then
      Return False
    End If

    ' In case there's an "o" in the key, make it a "0" instead
    LicenseKey = Replace(LicenseKey, "o", "0")

    KeySegs = Split(UCase(LicenseKey), "-", 5)

    If UBound(KeySegs) <> 4 Then
      Return False
    End If

    Return True

   End Function

  ''' <summary>
  ''' A blank or whitespace-only part counts as 0. Any other text is parsed as hexadecimal through
  ''' the &amp;H prefix, and non-hex text throws.
  ''' </summary>
  Private Function SegmentValue(ByVal HexString As String) As Long
    If HexString.TrimEnd.Equals("") Then
      SegmentValue = 0
    Else
      SegmentValue = CLng("&H" & HexString)
    End If
  End Function

  ''' <summary>
  ''' BitList is a copied structure, but KeySegs is an array, so assigning its elements here changes
  ''' the caller's segments even though it is passed ByVal.
  ''' </summary>
  Private Sub SwapBit(ByVal BitList As TBits, ByVal KeySegs() As String)
    If (SegmentValue(KeySegs(BitList.iWord1)) And CLng(2 ^ BitList.iBit2)) = 2 ^ BitList.iBit2 Then
      KeySegs(BitList.iWord1) = HexWORD(SegmentValue(KeySegs(BitList.iWord1)) Or 2 ^ BitList.iBit2)
    Else
      KeySegs(BitList.iWord1) = HexWORD(SegmentValue(KeySegs(BitList.iWord1)) And Not (2 ^ BitList.iBit2))
    End If

    If (SegmentValue(KeySegs(BitList.iWord2)) And CLng(2 ^ BitList.iBit1)) = 2 ^ BitList.iBit1 Then
      KeySegs(BitList.iWord2) = HexWORD(SegmentValue(KeySegs(BitList.iWord2)) Or 2 ^ BitList.iBit1)
    Else
      KeySegs(BitList.iWord2) = HexWORD(SegmentValue(KeySegs(BitList.iWord2)) And Not (2 ^ BitList.iBit1))
    End If

  End Sub

  ''' <summary>
  ''' CRC-16 with polynomial &amp;H1021. It shifts the top register bit out while taking data bits
  ''' lowest first, and InputCrc lets calls be chained. An empty buffer returns InputCrc unchanged.
  ''' </summary>
  Private Function CRC(ByVal pBuffer As String, Optional ByVal InputCrc As Long = 0) As Long

    Dim iBit As Long

    ' The array is sized for two bytes per character. If Encoding.Default yields more bytes than
    ' characters, the write overruns and the Catch reports it; the function then returns 0,
    ' because CRC has not yet been assigned.
    Dim ubyCRC(pBuffer.Length * 2 - 1) As Byte
    Dim pByte() As Byte
    Dim i, j As Integer
    Dim StackPointer As String = ""

    Try
      i = 0
      pByte = System.Text.Encoding.Default.GetBytes(pBuffer)

      ' convert into unicode
      For j = 0 To pByte.Length - 1
        ubyCRC(i) = pByte(j)
        ubyCRC(i + 1) = 0
        i = i + 2
      Next j

      CRC = InputCrc

      For j = LBound(ubyCRC) To UBound(ubyCRC)
        For i = 0 To 7
          ' For example, with CRC = &H8000 and a clear data bit, True Xor False makes iBit -1;
          ' masking and doubling then give 0, and the Xor gives &H1021. The &H7FFF mask keeps the
          ' register within 16 bits.
          iBit = (((CRC And &H8000&) = &H8000&) Xor ((ubyCRC(j) And (2 ^ i)) = 2 ^ i))
          CRC = (CRC And &H7FFF&) * &H2&
          If iBit Then CRC = CRC Xor &H1021&
        Next
      Next
    Catch Ex As System.Exception
      ShowError(Ex, StackPointer)
    End Try
  End Function

  Private Function HexWORD(ByVal WORD As Long, Optional ByVal Prefix As String = "") As String
    Dim i As Integer
    Dim pByte(4) As Byte

    pByte = System.Text.Encoding.Default.GetBytes(WORD.ToString)
    HexWORD = Prefix
    For i = 3 To pByte.Length Step -1
      If Len(Hex$(pByte(i))) = 1 Then
        HexWORD = HexWORD & "0" & LCase(Hex$(pByte(i)))
      Else
        HexWORD = HexWORD & LCase(Hex$(pByte(i)))
      End If
    Next

    HexWORD = System.Text.Encoding.Default.GetChars(pByte)

    Return HexWORD

  End Function

  ''' <summary>
  ''' Returns True only when the checksum call succeeds and reports a non-zero header value that
  ''' differs from CheckSum; any error code gives False.
  ''' </summary>
  Friend Function ExeIsPatched(ByVal FilePath As String) As Boolean
    Dim l_Result As Long
    Dim HeaderSum As Long
    Dim CheckSum As Long

    l_Result = MapFileAndCheckSumA(FilePath, HeaderSum, CheckSum)

    If l_Result = MapFileChecksumErrors.CHECKSUM_SUCCESS Then
      If HeaderSum <> 0 And (HeaderSum <> CheckSum) Then
        ExeIsPatched = True
      End If
    Else
      ExeIsPatched = False
    End If

  End Function


End Class
