' Windows Forms front end that shows a chosen photo with the GPS position and capture time read
' from its metadata, and runs Python scripts on it through a generated batch file. A single-image
' run writes a batch file, waits for the script, then loads the four result images from a working
' folder beside the photo. A folder run does the same for the photo's whole folder and reports the
' elapsed seconds. Both runs depend on tbx_image holding a full path, because the working folder,
' the batch file and the script argument are all derived from it.
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Security.Permissions

Public Class Form1
    ''' <summary>
    ''' Holds the path of the last batch file written, so cbn_clip_Click can delete it after the
    ''' script finishes.
    ''' </summary>
    Private m_batFile As String = ""

    ''' <summary>
    ''' Relative name that is combined with the photo's folder to give the working folder for script
    ''' output.
    ''' </summary>
    Private m_tmpFolderPath As String = "tmpfiles"

    Private Sub cbn_image_Click(sender As Object, e As EventArgs) Handles cbn_image.Click
        eraseImage()
        Dim FName As String = ""
        ' Setting the file name to a wildcard makes the dialog open showing only .jpg files.
        OpenFileDialog1.FileName = "*.jpg"
        OpenFileDialog1.Multiselect = False
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            FName = OpenFileDialog1.FileName
            Dim VRimage As Image = Image.FromFile(FName)
            ' The previous image is disposed before it is replaced, so its memory and file handle
            ' are released.
            If pbx_VR.Image IsNot Nothing Then pbx_VR.Image.Dispose()
            pbx_VR.Image = VRimage
            tbx_image.Text = FName
            getExif(FName)
            Me.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Clears earlier results before a new image or run, so stale output is never shown next to a
    ''' new input.
    ''' </summary>
    Private Sub eraseImage()
        pbx_sky.Image = Nothing
        pbx_thre.Image = Nothing
        pbx_high.Image = Nothing
        pbx_low.Image = Nothing
        lbl_Vlow.Text = ""
        lbl_Vhigh.Text = ""
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Lat and Lon are shown both as decimal degrees with eight places and in the degree, minute
    ''' and second form from dd2dms.
    ''' </summary>
    Private Sub getExif(imagePath As String)
        Dim data As photoEvent = getPhotoEvent(imagePath)
        tbx_LatDD.Text = data.latitude.ToString("#.00000000")
        tbx_LonDD.Text = data.longitude.ToString("#.00000000")

        tbx_LatDMS.Text = dd2dms(data.latitude)
        tbx_LonDMS.Text = dd2dms(data.longitude)
        tbx_DateTime.Text = data.timeStamp

    End Sub

    ''' <summary>
    ''' Example: 35.6789 gives d=35, 0.6789*60=40.734 so m=40, and s=0.734*60=44.04, which yields
    ''' "35 40 44.04".
    ''' </summary>
    Private Function dd2dms(DD As Double) As String
        Dim d As Integer = CInt(Int(DD))
        Dim m As Integer = CInt(Int(60 * (DD - d)))
        Dim s = Format((((DD - d) * 60) - m) * 60, "00.00")
        dd2dms = d & " " & m.ToString("00") & " " & s
    End Function


    Public Structure photoEvent
        Public timeStamp As String
        Public latitude As Double
        Public longitude As Double
        Public elevation As Double
    End Structure


    ''' <summary>
    ''' Any tag the image lacks leaves its field at the default value, 0 or Nothing.
    ''' </summary>
    Private Function getPhotoEvent(imgFile As String) As photoEvent
        Dim data As New photoEvent
        Dim img As New Bitmap(imgFile)

        ' Each property item is matched by Id, and Ids with no matching case are skipped.
        For Each propItem As System.Drawing.Imaging.PropertyItem In img.PropertyItems()
            Select Case (propItem.Id)
                Case &H3
                    Continue For
                Case &H5
                    Continue For
                ' The value holds three rationals of 8 bytes each (numerator then denominator).
                ' For example, 35/1, 40/1 and 4404/100 give 35 + 40/60 + 44.04/3600 = 35.6789.
                Case &H2
                    ' Get DMS Lat values from EXIF properties
                    Dim LatD As Double = BitConverter.ToInt32(propItem.Value, 0) /
                                         BitConverter.ToInt32(propItem.Value, 4)
                    Dim LatM As Double = BitConverter.ToInt32(propItem.Value, 8) /
                                         BitConverter.ToInt32(propItem.Value, 12)
                    Dim LatS As Double = BitConverter.ToInt32(propItem.Value, 16) /
                                         BitConverter.ToInt32(propItem.Value, 20)
                    ' Convert to decimal degrees
                    data.latitude = LatD + LatM / 60 + LatS / (60 * 60)
                Case &H4
                    ' Get DMS Lon values from EXIF properties
                    Dim LonD As Double = BitConverter.ToInt32(propItem.Value, 0) /
                                         BitConverter.ToInt32(propItem.Value, 4)
                    Dim LonM As Double = BitConverter.ToInt32(propItem.Value, 8) /
                                         BitConverter.ToInt32(propItem.Value, 12)
                    Dim LonS As Double = BitConverter.ToInt32(propItem.Value, 16) /
                                         BitConverter.ToInt32(propItem.Value, 20)
                    ' Convert to decimal degrees
                    data.longitude = LonD + LonM / 60 + LonS / (60 * 60)
                Case &H6
                    data.elevation = BitConverter.ToInt32(propItem.Value, 0) /
                                     BitConverter.ToInt32(propItem.Value, 4)
                ' The ASCII text has trailing nulls trimmed and is split at its space, and the
                ' colons in the date part become slashes, so "YYYY:MM:DD hh:mm:ss" becomes
                ' "YYYY/MM/DD hh:mm:ss".
                Case &H9003
                    Dim datastr As String = System.Text.Encoding.ASCII.GetString(propItem.Value)
                    datastr = datastr.Trim(Chr(0))
                    Dim datestr = datastr.Split(" "c)(0)
                    Dim timestr = datastr.Split(" "c)(1)
                    data.timeStamp = Replace(datestr, ":", "/") & " " & timestr
                Case Else
                    Continue For
            End Select
        Next

        ' The bitmap is released once the metadata has been copied into the structure.
        img.Dispose()

        getPhotoEvent = data
    End Function

    Private Sub cbn_clip_Click(sender As Object, e As EventArgs) Handles cbn_clip.Click

        eraseImage()

        Dim ImageName As String = Trim(tbx_image.Text)
        Dim parentFolderpath As String = My.Computer.FileSystem.GetParentPath(Trim(tbx_image.Text))
        Dim workingFolderpath As String = My.Computer.FileSystem.CombinePath(parentFolderpath, m_tmpFolderPath)
        If My.Computer.FileSystem.DirectoryExists(workingFolderpath) = False Then
            My.Computer.FileSystem.CreateDirectory(workingFolderpath)
        End If
        ' Result files are looked up as this path plus the _sky, _thre, _high and _low suffixes.
        ' The base name is the file name up to its first dot.
        Dim imageFilepath As String = My.Computer.FileSystem.CombinePath(workingFolderpath,
                                                                         My.Computer.FileSystem.GetName(ImageName).Split(".")(0))

        'あまり欲張ると明度一覧に白く飛んだ空(V=255)が入ってしまう
        '木の枝が見える程度の値にしないと
        Dim tmpV As Integer = Convert.ToInt32(NUD_lowV.Value)
        '実行  
        'V=255に近い白を最大とした中央値をVtとする
        'python SV.py filename Vt 
        Dim commandLine = """" & ImageName.Replace("""", "") & """" & " " & tmpV
        ' Any quotes are stripped from the path before it is wrapped in quotes, so a path with
        ' spaces reaches the script as one argument.
        Dim batFile As String = createBatchFile("SV.py", commandLine)
        Dim p As System.Diagnostics.Process =
            System.Diagnostics.Process.Start(
            New System.Diagnostics.ProcessStartInfo() With {
            .FileName = batFile,
            .CreateNoWindow = True,
            .UseShellExecute = False
            })
        '終了を待つ
        p.WaitForExit()
        ' WaitForExit must come before the result files are read, because the script creates them.
        p.Dispose()

        '結果を表示
        pbx_sky.Image = CreateImage(imageFilepath & "_sky.jpg")
        pbx_thre.Image = CreateImage(imageFilepath & "_thre.jpg")
        pbx_high.Image = CreateImage(imageFilepath & "_high.jpg")
        pbx_low.Image = CreateImage(imageFilepath & "_low.jpg")
        ' The high reference level sits halfway between V and 255: for 224, (255-224)*0.5+224 =
        ' 239.5, which Int truncates to 239.
        lbl_Vhigh.Text = "参考画像　V=" & Int((255 - tmpV) * 0.5 + tmpV).ToString("###")
        ' Low mirrors the gap below V and is clamped at 0: 224-(255-224) = 193.
        lbl_Vlow.Text = "参考画像　V=" & Int(Math.Max(tmpV - (255 - tmpV), 0)).ToString("0")

        '後始末
        My.Computer.FileSystem.DeleteFile(m_batFile)
        ' The working folder is deleted only after CreateImage has read every result into memory.
        If chk_keep.Checked = False Then
            My.Computer.FileSystem.DeleteDirectory(workingFolderpath,
                                                     FileIO.DeleteDirectoryOption.DeleteAllContents)
        End If
    End Sub


    ''' <summary>
    ''' The batch file is written next to the photo, overwriting any earlier one. It changes to the
    ''' .spyder-py3 folder under the user profile, then runs the Anaconda activate script and the
    ''' given Python file with args on one line joined by &amp;&amp;.
    ''' </summary>
    Private Function createBatchFile(pythonFile As String, args As String) As String
        Dim strUSERPROFILE As String = ""
        ' USERPROFILE is found by scanning all environment variables, so if it is missing the
        ' value stays empty and the paths built from it are relative.
        For Each ev As DictionaryEntry In Environment.GetEnvironmentVariables()
            If ev.Key = "USERPROFILE" Then
                strUSERPROFILE = ev.Value
                Exit For
            End If

        Next
        Dim ImageName As String = Trim(tbx_image.Text)
        Dim parentFolderpath As String = My.Computer.FileSystem.GetParentPath(ImageName)

        m_batFile = My.Computer.FileSystem.CombinePath(parentFolderpath, "extract.bat")
        Dim activEXE As String = My.Computer.FileSystem.CombinePath(strUSERPROFILE, "anaconda3\Scripts\activate.bat")

        ' Shift_JIS encoding lets paths that contain Japanese characters be written into the batch
        ' file.
        Dim wr As TextWriter = My.Computer.FileSystem.OpenTextFileWriter(m_batFile, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
        Dim Cd2VRsky As String = "Cd " & My.Computer.FileSystem.CombinePath(strUSERPROFILE, ".spyder-py3")
        Dim excutePython As String = activEXE & " && python " & pythonFile & " " & args
        wr.WriteLine(Cd2VRsky)
        wr.WriteLine(excutePython)
        wr.Close()

        createBatchFile = m_batFile
    End Function

    Public Shared Function CreateImage(filename As String) As Image

        ' The file is copied into memory and closed here, so no handle is left on it and the
        ' working folder can be deleted right after display; the image keeps reading the copy.
        Dim fs As New FileStream(filename, FileMode.Open, FileAccess.Read)
        ' The memory stream is kept open because Image.FromStream needs its stream for the image's
        ' lifetime.
        Dim ms As New MemoryStream()
        fs.CopyTo(ms)
        Dim img As Image = Image.FromStream(ms)
        'ファイルを閉じる
        fs.Close()

        CreateImage = img
    End Function

    ''' <summary>
    ''' This differs from cbn_clip_Click in three ways: the script gets the photo's folder instead
    ''' of one file, a console window is shown, and nothing is loaded back into the form.
    ''' </summary>
    Private Sub cbn_execute_Click(sender As Object, e As EventArgs) Handles cbn_execute.Click
        Dim StartTime = Now()

        eraseImage()

        Dim parentFolderpath As String = My.Computer.FileSystem.GetParentPath(Trim(tbx_image.Text))
        Dim workingFolderpath As String = My.Computer.FileSystem.CombinePath(parentFolderpath, m_tmpFolderPath)
        If My.Computer.FileSystem.DirectoryExists(workingFolderpath) = False Then
            My.Computer.FileSystem.CreateDirectory(workingFolderpath)
        End If

        '実処理  
        'python SVauto.py folderName Vt 
        Dim tmpV As Integer = Convert.ToInt32(NUD_lowV.Value)
        ' The same quote stripping and wrapping as in cbn_clip_Click is applied to the folder
        ' path.
        Dim commandLine = """" & parentFolderpath.Replace("""", "") & """" & " " & tmpV
        Dim batFile As String = createBatchFile("SVauto.py", commandLine)
        Dim p As System.Diagnostics.Process = System.Diagnostics.Process.Start(
            New System.Diagnostics.ProcessStartInfo() With {
            .FileName = batFile,
            .CreateNoWindow = False,
            .UseShellExecute = False
            })
        p.WaitForExit()
        p.Dispose()

        '後始末
        If chk_keep.Checked = False Then
            My.Computer.FileSystem.DeleteDirectory(workingFolderpath,
                                                     FileIO.DeleteDirectoryOption.DeleteAllContents)
        End If

        Dim EndTime = Now()
        ' DateDiff counts whole seconds between the two Now() readings taken around the run.
        Dim ElapsedTime As Integer = DateDiff(DateInterval.Second, StartTime, EndTime)
        MsgBox("終了しました。" & vbCrLf & ElapsedTime.ToString & "秒経過")

    End Sub
End Class
