Imports System.IO

Public Class MainFormTests
    <Fact>
    Public Sub FrmMainConstructsWithItsResources()
        UI.Run(Sub()
                   ' Using disposes the form afterwards; the counts check that both image lists
                   ' loaded all their images.
                   Using f As New FrmMain()
                       Assert.Equal(206, f.ImgList.Images.Count)
                       Assert.Equal(51, f.ImageListDevIcons.Images.Count)
                       Assert.NotNull(f.PicLogo.Image)
                   End Using
               End Sub)
    End Sub
End Class
