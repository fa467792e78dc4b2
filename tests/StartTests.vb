Imports Xunit

Public Class StartTests

    <Fact>
    Public Sub FormsFindTheImagesTheyLoadAtStart()
        ' MainForm's background under the name MainForm.New builds, and RegistrationForm's banner.
        Dim asmExecuting As System.Reflection.Assembly = GetType(MainForm).Assembly
        ' GetManifestResourceStream gives Nothing for a name that isn't embedded, and the name
        ' here is the assembly name, a dot and the file name.
        Assert.NotNull(asmExecuting.GetManifestResourceStream(asmExecuting.GetName().Name & ".bgCalendar.jpg"))
        ' Reads the form's own resources, where PictureBox1.Image is stored.
        Dim resources As New System.Resources.ResourceManager(GetType(RegistrationForm))
        Dim banner As System.Drawing.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        ' Fixes the banner at 240 by 48 pixels.
        Assert.Equal(New System.Drawing.Size(240, 48), banner.Size)
    End Sub

End Class
