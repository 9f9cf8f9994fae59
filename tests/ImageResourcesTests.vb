Public Class ImageResourcesTests

    ' The forms take their pictures and the window icon from ImageResources, which reads them from
    ' the embedded resource named by its base-name token.
    <Fact>
    Public Sub IconAndTheBitmapsTheFormsUseAreEmbedded()
        Assert.NotNull(ImageResources.GetIcon())
        Dim used As Bitmap() = {ImageResources.GetBitmap4(), ImageResources.GetBitmap7(), ImageResources.GetBitmap8(), ImageResources.GetBitmap9(), ImageResources.GetBitmap10(), ImageResources.GetBitmap11(), ImageResources.GetBitmap14(), ImageResources.GetBitmap15(), ImageResources.GetBitmap17()}
        For Each image As Bitmap In used
            Assert.NotNull(image)
        Next
    End Sub
End Class
