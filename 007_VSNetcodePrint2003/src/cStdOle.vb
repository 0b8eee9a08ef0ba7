''' <summary>
''' Derives from AxHost to reach its protected shared OLE colour helpers.
''' </summary>
Friend Class cStdOle
    Inherits System.Windows.Forms.AxHost

    Public Sub New()
        MyBase.New("59EE46BA-677D-4D20-BF10-8D8067CB8B33")
    End Sub


    Public Shared Function ConvertFrom_OleColor( _
    ByVal intColor As UInt32) As System.Drawing.Color
        '---------------------------------------------------------------------------
        ' PURPOSE:  See if we can convert the OleColor to an RGB Color for .NET
        '---------------------------------------------------------------------------
        ' Make sure any errors are trapped
        On Error Resume Next

        ' If the conversion fails, execution resumes past Return, so the function returns an empty
        ' Color instead of throwing.
        Return System.Windows.Forms.AxHost.GetColorFromOleColor(intColor)

        ' clear any errors
        Err.Clear()

    End Function

    Public Shared Function ConvertTo_OleColor( _
    ByVal objColor As System.Drawing.Color) As UInt32
        '---------------------------------------------------------------------------
        ' PURPOSE:  See if we can convert the object to an OleColor
        '---------------------------------------------------------------------------

        ' Make sure any errors are trapped
        On Error Resume Next

        ' If the conversion fails, execution resumes past Return, so the function returns 0
        ' instead of throwing.
        Return System.Windows.Forms.AxHost.GetOleColorFromColor(objColor)

        ' clear any errors
        Err.Clear()

    End Function
End Class
