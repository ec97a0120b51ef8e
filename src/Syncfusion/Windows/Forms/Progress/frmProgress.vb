' A form for showing progress, where the caller decides at construction whether its circular
' progress indicator is visible.
Imports Syncfusion.Windows.Forms
Imports System.Windows.Forms

Namespace Syncfusion.Windows.Forms.Progress
Public Partial Class frmProgress
    Inherits Form
#Region "Private Constructor"
    ''' <summary>
    ''' Private, so outside code must pass the Boolean.
    ''' </summary>
    Private Sub New()
    End Sub
#End Region

#Region "Instance Constructor"
    Friend Sub New(ByVal showImage As Boolean)
        InitializeComponent()
        Me.circularProgress1.Visible = showImage
    End Sub
#End Region

End Class
End Namespace
