' VRsky's jobs through Form1, as the program joins them: run one at a time, on a shown Form1,
' with USERPROFILE and LD_PRELOAD set to the stand-ins of stubs/ (test.sh).
Public Class Form1Tests
    <Fact>
    Public Sub StartOpensForm1AndKeepsRunning()
        Dim info As New ProcessStartInfo("mono", """" & GetType(Form1).Assembly.Location & """") With {
            .UseShellExecute = False}
        Using program = Process.Start(info)
            Assert.False(program.WaitForExit(4000), "VRsky ended at once")
            program.Kill()
        End Using
    End Sub

    <Fact>
    Public Sub ImageReadsGpsAndDateTaken()
        Using form = ShownForm()
            ReadExif(form, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "gps.jpg"))
            Assert.Equal("35.68950000", form.Controls("tbx_LatDD").Text)
            Assert.Equal("35 41 22.20", form.Controls("tbx_LatDMS").Text)
            Assert.Equal("139.69170000", form.Controls("tbx_LonDD").Text)
            Assert.Equal("139 41 30.12", form.Controls("tbx_LonDMS").Text)
            Assert.Equal("2024/05/06 10:11:12", form.Controls("tbx_DateTime").Text)

            ' Without the tags the coordinates stay 0 and there is no date.
            Dim plain = Path.Combine(NewFolder(), "plain.jpg")
            MakePhoto(plain, 100)
            ReadExif(form, plain)
            Assert.Equal(".00000000", form.Controls("tbx_LatDD").Text)
            Assert.Equal("0 00 00.00", form.Controls("tbx_LonDMS").Text)
            Assert.Equal("", form.Controls("tbx_DateTime").Text)
        End Using
    End Sub

    <Fact>
    Public Sub SkyPhotoShowsFourPicturesAndCleansUp()
        ' A dot in the folder's name: the results are named after the file name alone.
        Dim folder = Directory.CreateDirectory(Path.Combine(NewFolder(), "2024.05")).FullName
        Dim photo = Path.Combine(folder, "band.jpg")
        ' In the sky, rows 40 to 60 at V 210, between the low V (193) and V (224), and rows 60
        ' to 80 at V 232, between V and the high V (239).
        MakePhoto(photo, 100, 210, 232)
        Using form = ShownForm()
            form.Controls("tbx_image").Text = photo
            Dim keep = CType(form.Controls("chk_keep"), CheckBox)
            keep.Checked = False
            CType(form.Controls("cbn_clip"), Button).PerformClick()
            For Each name In {"pbx_sky", "pbx_thre", "pbx_high", "pbx_low"}
                Assert.NotNull(CType(form.Controls(name), PictureBox).Image)
            Next
            Assert.Equal("参考画像　V=239", form.Controls("lbl_Vhigh").Text)
            Assert.Equal("参考画像　V=193", form.Controls("lbl_Vlow").Text)
            Assert.False(File.Exists(Path.Combine(folder, "extract.bat")))
            Assert.False(Directory.Exists(Path.Combine(folder, "tmpfiles")))

            keep.Checked = True
            CType(form.Controls("cbn_clip"), Button).PerformClick()
        End Using
        Dim results = Path.Combine(folder, "tmpfiles", "band")
        Using sky As New Bitmap(results & "_sky.jpg"), thre As New Bitmap(results & "_thre.jpg"),
              high As New Bitmap(results & "_high.jpg"), low As New Bitmap(results & "_low.jpg")
            Assert.Equal(New Size(200, 200), sky.Size)
            ' The zenith at the centre is sky; the corners lie outside the circle.
            Assert.True(sky.GetPixel(100, 100).G > 230 AndAlso thre.GetPixel(100, 100).G > 128)
            Assert.True(sky.GetPixel(0, 0).G < 30 AndAlso thre.GetPixel(199, 199).G < 128)
            ' 50 pixels above the centre: 45° from the zenith, row 50 of the photo, in the band.
            Assert.True(low.GetPixel(100, 50).G > 128)
            Assert.True(thre.GetPixel(100, 50).G < 128 AndAlso high.GetPixel(100, 50).G < 128)
            ' 70 pixels above the centre, row 70 of the photo, in the band at V 232.
            Assert.True(thre.GetPixel(100, 30).G > 128 AndAlso high.GetPixel(100, 30).G < 128)
        End Using
    End Sub

    <Fact>
    Public Sub EvaluationWritesARowAPhoto()
        Dim folder = NewFolder()
        MakePhoto(Path.Combine(folder, "a.jpg"), 100)
        ' Bright only up to 45° from the zenith: the circle of half the radius.
        MakePhoto(Path.Combine(folder, "b.JPEG"), 50)
        File.WriteAllText(Path.Combine(folder, "notes.txt"), "no photo")
        Using form = ShownForm(), closer As New Timer With {.Interval = 300}
            form.Controls("tbx_image").Text = Path.Combine(folder, "a.jpg")
            CType(form.Controls("chk_keep"), CheckBox).Checked = False
            AddHandler closer.Tick,
                Sub()
                    For Each message In Application.OpenForms.Cast(Of Form).ToArray()
                        If message IsNot form Then message.Close()
                    Next
                End Sub
            closer.Start()
            CType(form.Controls("cbn_execute"), Button).PerformClick()
        End Using
        Dim rows = File.ReadAllLines(Path.Combine(folder, "SVauto.csv"))
        Assert.Equal(3, rows.Length)
        Assert.Equal("file,V,sky_ratio", rows(0))
        Assert.StartsWith("a.jpg,224,", rows(1))
        Assert.InRange(Double.Parse(rows(1).Split(","c)(2)), 0.95, 1.0)
        Assert.StartsWith("b.JPEG,224,", rows(2))
        Assert.InRange(Double.Parse(rows(2).Split(","c)(2)), 0.23, 0.27)
        Assert.False(Directory.Exists(Path.Combine(folder, "tmpfiles")))
    End Sub

    Private Shared Function ShownForm() As Form1
        Dim form As New Form1()
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Private Shared Sub ReadExif(form As Form1, photo As String)
        GetType(Form1).GetMethod("getExif", Reflection.BindingFlags.NonPublic Or
                                 Reflection.BindingFlags.Instance).Invoke(form, {photo})
    End Sub

    Private Shared Function NewFolder() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "vrsky-" & Guid.NewGuid().ToString("N"))).FullName
    End Function

    ' A 400 x 200 equirectangular photo: bright (V 250) sky down to brightRows, dark (V 30)
    ' below, and bands of rows 20 high from row 40 down, at the given Vs.
    Private Shared Sub MakePhoto(photo As String, brightRows As Integer, ParamArray bandVs As Integer())
        Using image As New Bitmap(400, 200), g = Graphics.FromImage(image)
            g.Clear(Color.FromArgb(30, 30, 30))
            g.FillRectangle(New SolidBrush(Color.FromArgb(250, 250, 250)), 0, 0, 400, brightRows)
            For band = 0 To bandVs.Length - 1
                Dim v = bandVs(band)
                g.FillRectangle(New SolidBrush(Color.FromArgb(v, v, v)), 0, 40 + 20 * band, 400, 20)
            Next
            image.Save(photo, Imaging.ImageFormat.Jpeg)
        End Using
    End Sub
End Class
