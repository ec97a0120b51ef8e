Imports System.Windows.Forms
Imports Syncfusion.Windows.Forms.Progress
Imports Xunit

Public Class ProgressWindowTests

    ''' <summary>
    ''' Subclasses the project's application class only to reach the protected OnCreateMainForm,
    ''' which assigns MainForm without starting the application.
    ''' </summary>
    Friend Class StartedApplication
        Inherits My.MyApplication

        Public Function CreateMainForm() As Form
            OnCreateMainForm()
            Return MainForm
        End Function
    End Class

    ''' <summary>
    ''' The form must be shown and messages pumped because a control reports Visible only while its
    ''' parent is shown; Single fails unless the form holds exactly one PictureBox directly.
    ''' </summary>
    Private Shared Function ShownImage(ByVal window As Form) As PictureBox
        window.Show()
        Application.DoEvents()
        Return window.Controls.OfType(Of PictureBox)().Single()
    End Function

    <Fact>
    Public Sub StartCreatesTheProgressWindowWithItsImageShown()
        Using window As Form = New StartedApplication().CreateMainForm()
            Assert.IsType(Of frmProgress)(window)
            Assert.True(ShownImage(window).Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ProgressWindowShowsOrHidesItsImage()
        ' The constructor's Boolean decides the image's visibility: True shows it, False hides it,
        ' and the shown image measures 256 by 256 pixels.
        Using shown As New frmProgress(True), hidden As New frmProgress(False)
            Dim image As PictureBox = ShownImage(shown)
            Assert.True(image.Visible)
            Assert.Equal(New Drawing.Size(256, 256), image.Image.Size)
            Assert.False(ShownImage(hidden).Visible)
        End Using
    End Sub

End Class
