Option Compare Text

Imports System.Runtime.InteropServices

''' <summary>
''' Places images on the VSPrinter page and converts twips to printer pixels, using the printer's
''' device context for the resolution.
''' </summary>
Public Class clsPictures

    Private Const COMPONENT_NAME As String = "clsPictures"

    Private Declare Function apiGetDC Lib "user32" Alias "GetDC" _
        (ByVal hwnd As Integer) As Integer

    Private Declare Function apiReleaseDC Lib "user32" Alias "ReleaseDC" _
        (ByVal hwnd As Integer, ByVal hdc As Integer) As Integer

    Private Declare Function apiGetDeviceCaps Lib "gdi32" Alias _
        "GetDeviceCaps" (ByVal hdc As Integer, ByVal nIndex As Integer) As Integer

    Friend Const LOGPIXELSX = 88    ' Logical pixels/inch in X
    Friend Const LOGPIXELSY = 90    ' Logical pixels/inch in Y

    Public Const DIRECTION_VERTICAL = 1
    Public Const DIRECTION_HORIZONTAL = 0
    Public Sub DrawPicture(ByVal Filename As String, ByVal xPos As Integer, ByVal yPos As Integer, ByVal Width As Integer, ByVal Height As Integer)

        Const PROCEDURE_NAME As String = "DrawPicture"
        Dim msg As String = ""

        Dim ptr As IntPtr
        Dim bmp As Bitmap

        Try
            g_objTrace.SetContext(COMPONENT_NAME, PROCEDURE_NAME, "")

            ' Get the Printer's HDC
            ptr = New IntPtr(g_vsPrinter.hDC)

            bmp = CType(Image.FromFile(Filename), Bitmap)

            ' Pixels of exactly this colour become transparent; no other shade is affected.
            bmp.MakeTransparent(Color.FromArgb(140, 195, 247))

            ' Change the bitmap resolution to create more lines per inch
            bmp.SetResolution(600, 600)

            ' --------------------------------------------------
            ' Setup the VSPrinter CalcPicture in case it is not
            ' already setup by the calling procedure. We will
            ' save the various X1, Y1 settings and then restore
            ' them after our Image has been rendered.
            ' --------------------------------------------------
            With g_vsPrinter

                ' CurrentX/Y and X1/Y1 are saved so the caller's layout continues unchanged. X2
                ' and Y2 keep the values set here.
                Dim vsSaveX As Integer = .CurrentX
                Dim vsSaveY As Integer = .CurrentY
                Dim vsSaveX1 As Integer = .X1
                Dim vsSaveY1 As Integer = .Y1

                ' Set the X1, Y1 position in twips
                .GetMargins()
                ' xPos, yPos, Width and Height are in twips, the printer's units.
                .X1 = xPos
                .Y1 = yPos

                ' Only set CalcPicture when the image fits within the right edge
                If xPos + Width <= .X2 Then
                    ' Set this property (.CalcPicture) before .PageWidth and/or .PageHeight
                    .CalcPicture = bmp
                End If

                ' Set the size
                ' Lines appear if these settings are incremented improperly
                .X2 = .X1 + Width
                .Y2 = .Y1 + Height
                'Set the image
                .Picture = bmp

                ' Restore the prior VSPrinter settings
                .CurrentX = vsSaveX
                .CurrentY = vsSaveY
                .X1 = vsSaveX1
                .Y1 = vsSaveY1
            End With

            bmp.Dispose()

        Catch ex As Exception
            If Not bmp Is Nothing Then bmp.Dispose()
            ShowError(ex, msg)

        End Try

    End Sub

    ''' <summary>
    ''' Twips are 1/1440 inch. DIRECTION_HORIZONTAL uses the X resolution; any other value uses Y.
    ''' On error a message box is shown and 0 is returned.
    ''' </summary>
    Public Function TwipsToPixels(ByVal lngTwips As Long, ByVal lngDirection As Long) As Long

        ' Purpose - convert twips to pixels
        ' Parameters - value to convert
        '            - direction X or Y
        ' Returns - value in pixels
        Dim lPixPerInch As Long, lHDC As Long
        ' On error
        On Error GoTo TwipsToPixels_Error

        lHDC = g_vsPrinter.hDC
        If lngDirection = DIRECTION_HORIZONTAL Then
            lPixPerInch = apiGetDeviceCaps(lHDC, LOGPIXELSX)
        Else
            lPixPerInch = apiGetDeviceCaps(lHDC, LOGPIXELSY)
        End If
        Call apiReleaseDC(0, lHDC)
        ' The Double result is rounded into a Long. For example, 100 twips at 96 dpi is 6.67,
        ' which gives 7; 720 twips at 600 dpi gives 300.
        TwipsToPixels = (lngTwips / 1440) * lPixPerInch

TwipsToPixels_Exit:
        Exit Function
TwipsToPixels_Error:
        MsgBox(Err.Description, MsgBoxStyle.Critical + _
            MsgBoxStyle.OKOnly, "Error: " & CStr(Err.Number))
        Resume TwipsToPixels_Exit
    End Function

    Public Sub New()

    End Sub
End Class
