Option Compare Text
Option Strict Off
Option Explicit On 
Partial Friend Class frmOptions
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' These three are Public, but the class is Friend, so they still cannot be reached from
    ''' outside this assembly.
    ''' </summary>
    Public WithEvents chkPrintLineNumbers As System.Windows.Forms.CheckBox
    Public WithEvents lblScalePercent As System.Windows.Forms.Label
    Public WithEvents ScalePercent As System.Windows.Forms.Label

End Class
