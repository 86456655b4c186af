Imports System.ComponentModel
Public Class EstabImageSelector

    Private m_docEstabDocument As EstabDocument

    'M_nDisplayedImageID is only used to reduce overhead
    'when we attempt to change the displayed image.  We compare
    'the req'd imageID with m_nDisplayedImageID, and then update the
    'image in the picturebox & the image ID if they are different.
    Private m_nDisplayedImageID As Integer

    ''' <summary>
    ''' Starts the cached ID at -2, which SelectedImageID never returns, so the first update always
    ''' loads a preview.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        m_nDisplayedImageID = -2

    End Sub

    Public Property Document() As EstabDocument

        Get
            Return m_docEstabDocument
        End Get

        Set(ByVal in_docEstabDocument As EstabDocument)
            m_docEstabDocument = in_docEstabDocument
        End Set

    End Property

    ''' <summary>
    ''' -1 means no image and leaves the number as it is. Any other value outside 0 to 999999 makes
    ''' setting Value throw.
    ''' </summary>
    Public Property SelectedImageID() As Integer

        Get

            If chkNoImage.Checked Then 'If we are using a special 'no image' image,

                Return -1

            Else

                Return udImageID.Value

            End If

        End Get

        Set(ByVal in_nImageID As Integer)

            If in_nImageID = -1 Then

                chkNoImage.Checked = True

            Else

                ' Set before unchecking: while the box is still checked, the ValueChanged update
                ' sees -1 and does nothing, so the new image loads once.
                udImageID.Value = in_nImageID

                chkNoImage.Checked = False

            End If

        End Set

    End Property

    ''' <summary>
    ''' Document must be set first. An unsaved document always shows ImageNone.
    ''' </summary>
    Private Sub UpdateDisplayedImage()

        'We want to display images for any image ID we choose, but if
        'The image is not saved, we can't refer to the image file, so 
        'we still have to use special "unsaved" images.

        'Use m_nDisplayedImageID to reduce overhead
        Dim bmpImage As Bitmap

        Dim nSelectedImageID As Integer = SelectedImageID

        If nSelectedImageID = m_nDisplayedImageID Then
            Exit Sub
        End If

        If m_docEstabDocument.HasFilename = False Then

            bmpImage = EstabEditorFunctions.LoadBitmapResource("ImageNone.bmp")

        ElseIf nSelectedImageID = -1 Then

            bmpImage = EstabEditorFunctions.LoadBitmapResource("ImageNone.bmp")

        Else
            Dim strImageFilename As String
            Dim strImagesFolder As String


            strImagesFolder = m_docEstabDocument.Filename
            ' Drops the last four characters, taken as the extension: "C:\Data\Base.dat" with ID
            ' 42 gives "C:\Data\Base_Images\Estab_Image_00042.bmp". IDs above 99999 use six
            ' digits.
            strImagesFolder = strImagesFolder.Substring(0, Len(strImagesFolder) - 4) & "_Images"
            strImageFilename = System.IO.Path.Combine(strImagesFolder, "Estab_Image_" & Format(nSelectedImageID, "00000") & ".bmp")

            Try
                bmpImage = New Bitmap(strImageFilename)
            Catch ex As Exception
                ' Any load failure, such as a missing or unreadable file, shows ImageInvalid
                ' instead of raising.
                bmpImage = EstabEditorFunctions.LoadBitmapResource("ImageInvalid.bmp")
            End Try

        End If

        ' The replaced bitmap is let go, so its file is not held open.
        If picImagePreview.Image IsNot Nothing Then picImagePreview.Image.Dispose()
        picImagePreview.Image = bmpImage

        m_nDisplayedImageID = nSelectedImageID

    End Sub

    Private Sub udImageID_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles udImageID.ValueChanged
        Try
            UpdateDisplayedImage()
        Catch ex As Exception
            EstabStandardDialogs.DisplayException(ex)
        End Try

    End Sub

    Private Sub chkNoImage_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNoImage.CheckedChanged
        Try
            udImageID.Enabled = Not chkNoImage.Checked

            UpdateDisplayedImage()
        Catch ex As Exception
            EstabStandardDialogs.DisplayException(ex)
        End Try
    End Sub

    Private Sub udImageID_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles udImageID.Validating
        Try
            UpdateDisplayedImage()
        Catch ex As Exception
            EstabStandardDialogs.DisplayException(ex)
        End Try

    End Sub

    Private Sub udImageID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles udImageID.KeyPress
        Try
            ' Enter refreshes the preview without waiting for focus to leave.
            If e.KeyChar = vbCr Then
                e.Handled = True
                UpdateDisplayedImage()
            End If
        Catch ex As Exception
            EstabStandardDialogs.DisplayException(ex)
        End Try

    End Sub

End Class
