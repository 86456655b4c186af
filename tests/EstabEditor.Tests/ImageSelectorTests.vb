''' <summary>
''' Checks that the image selector previews image files stored beside the saved document. For a
''' document saved as base.xml, image 7 is read from base_Images/Estab_Image_00007.bmp. Image 8 has
''' no file, and the preview then holds an 80 by 64 image instead.
''' </summary>
Public Class ImageSelectorTests

    <Fact>
    Public Sub PreviewLoadsTheImageFileBesideTheSavedDocument()
        Dim strFolder As String = NewTempFolder()
        Dim doc As EstabDocument = OpenTestDocument()
        doc.Save(IO.Path.Combine(strFolder, "base.xml"))
        IO.Directory.CreateDirectory(IO.Path.Combine(strFolder, "base_Images"))
        Using bmp As New Bitmap(8, 8)
            Using gr As Graphics = Graphics.FromImage(bmp)
                gr.Clear(Color.FromArgb(255, 0, 200, 0))
            End Using
            bmp.Save(IO.Path.Combine(strFolder, "base_Images", "Estab_Image_00007.bmp"), Imaging.ImageFormat.Bmp)
        End Using

        Using selector As New EstabImageSelector()
            selector.Document = doc
            Dim picPreview As PictureBox = FindControl(Of PictureBox)(selector, "picImagePreview")

            selector.SelectedImageID = 7
            Assert.Equal(New Size(8, 8), picPreview.Image.Size)
            Assert.Equal(Color.FromArgb(255, 0, 200, 0).ToArgb(), CType(picPreview.Image, Bitmap).GetPixel(4, 4).ToArgb())

            selector.SelectedImageID = 8
            Assert.Equal(New Size(80, 64), picPreview.Image.Size)
        End Using
    End Sub

End Class
