' The forms' resources (.resx) and My.Settings as the forms use them.
Public Class ResourceTests

    <Fact>
    Public Sub FormIsCreatedWithTheIconFromItsResources()
        ' Without FormChooseDrive.resx the designer's GetObject("$this.Icon") throws MissingManifestResourceException.
        Using f As New FormChooseDrive
            Using bmp As Bitmap = f.Icon.ToBitmap()
                ' The placeholder icon: a blue square with a white centre (src/Resources/app.ico).
                Assert.Equal(Color.FromArgb(48, 96, 192).ToArgb(), bmp.GetPixel(1, 1).ToArgb())
                Assert.Equal(Color.White.ToArgb(), bmp.GetPixel(bmp.Width \ 2, bmp.Height \ 2).ToArgb())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub PartNumberSavedThroughMySettingsIsReadBackByANewInstance()
        ' My.MySettings is Friend, so the test reaches it late-bound, as a new instance each time.
        Dim settingsType As Type = GetType(cProgram).Assembly.GetType("IDEA_GUI.My.MySettings")
        Dim partNumber As String = "T" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim saved As Object = Activator.CreateInstance(settingsType, True)
        ' The collections start empty, not Nothing (FormChangePartNumber_Load calls Count without a Try).
        ' As FormChangePartNumber does it: take the list, add to it, assign it back, save.
        Dim partNumbers As Specialized.StringCollection = saved.PartNumbers
        partNumbers.Insert(0, partNumber)
        saved.PartNumbers = partNumbers
        saved.Save()

        Dim reread As Object = Activator.CreateInstance(settingsType, True)
        partNumbers = reread.PartNumbers
        Assert.Equal(partNumber, partNumbers(0))
        partNumbers.RemoveAt(0)
        reread.PartNumbers = partNumbers
        reread.Save()
    End Sub

End Class
