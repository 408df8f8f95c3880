Imports System.Drawing.Imaging

''' <summary>
''' Lays a stamp or second picture over a picture and hands back the result. The stamp is placed
''' with X/Y (pixels of the picture, from its top-left corner) or by dragging it on the picture,
''' scaled by 大小 and blended by 不透明度. The stamp and its settings are remembered per caller
''' for the next call while the program runs.
''' </summary>
Public Class Form1
    Private Shared lastStamp As New Hashtable
    Private caller As String
    Private baseImage As Bitmap
    Private stampImage As Bitmap
    Private stampPath As String
    Private keyedStamp As Bitmap
    Private result As System.Drawing.Image
    Private dragging As Boolean
    Private dragOffset As Point

    Public Sub New(ByVal caller As String)
        MyBase.New()

        '此為 Windows Form 設計工具所需的呼叫。
        InitializeComponent()

        Me.caller = caller & ""
        Me.Text = "圖片合成 - " & caller
        Dim objLast() As Object = lastStamp(Me.caller)
        If Not objLast Is Nothing Then
            Try
                OpenStamp(objLast(0))
                numSize.Value = objLast(1)
                numAlpha.Value = objLast(2)
                chkWhite.Checked = objLast(3)
                numX.Tag = objLast(4)
                numY.Tag = objLast(5)
            Catch
                ' The stamp file is gone or unreadable: start without one.
            End Try
        End If
    End Sub

    ''' <summary>The merged picture once the dialog closed with OK, else Nothing.</summary>
    Public ReadOnly Property Image() As System.Drawing.Image
        Get
            Return result
        End Get
    End Property

    Private Shared Function LoadImage(ByVal path As String) As Bitmap
        ' Copied into a new Bitmap so the file is not held open.
        Using fsImage As New IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.Read)
            Using imgFile As System.Drawing.Image = System.Drawing.Image.FromStream(fsImage)
                Return New Bitmap(imgFile)
            End Using
        End Using
    End Function

    Private Sub OpenBase(ByVal path As String)
        If Not baseImage Is Nothing Then baseImage.Dispose()
        baseImage = LoadImage(path)
        numX.Maximum = baseImage.Width - 1
        numY.Maximum = baseImage.Height - 1
        ' A stamp remembered from the last call goes back where it was.
        If Not numX.Tag Is Nothing Then
            numX.Value = Math.Min(numX.Tag, numX.Maximum)
            numY.Value = Math.Min(numY.Tag, numY.Maximum)
            numX.Tag = Nothing
            numY.Tag = Nothing
        End If
        ShowPreview()
    End Sub

    Private Sub OpenStamp(ByVal path As String)
        If Not stampImage Is Nothing Then stampImage.Dispose()
        If Not keyedStamp Is Nothing Then keyedStamp.Dispose()
        keyedStamp = Nothing
        stampImage = LoadImage(path)
        stampPath = path
        ShowPreview()
    End Sub

    ' A copy of the stamp whose near-white pixels are see-through.
    Private Shared Function WhiteToClear(ByVal src As Bitmap) As Bitmap
        Dim bmp As New Bitmap(src)
        Dim bmpData As BitmapData = bmp.LockBits(New Rectangle(0, 0, bmp.Width, bmp.Height), ImageLockMode.ReadWrite, PixelFormat.Format32bppArgb)
        Dim bytPixels(bmpData.Stride * bmp.Height - 1) As Byte
        Runtime.InteropServices.Marshal.Copy(bmpData.Scan0, bytPixels, 0, bytPixels.Length)
        For intLoop As Integer = 0 To bytPixels.Length - 4 Step 4
            If bytPixels(intLoop) >= 220 AndAlso bytPixels(intLoop + 1) >= 220 AndAlso bytPixels(intLoop + 2) >= 220 Then bytPixels(intLoop + 3) = 0
        Next
        Runtime.InteropServices.Marshal.Copy(bytPixels, 0, bmpData.Scan0, bytPixels.Length)
        bmp.UnlockBits(bmpData)
        Return bmp
    End Function

    Private Function StampRect() As Rectangle
        Return New Rectangle(numX.Value, numY.Value, _
            Math.Max(1, stampImage.Width * numSize.Value \ 100), Math.Max(1, stampImage.Height * numSize.Value \ 100))
    End Function

    Private Function Compose() As Bitmap
        Dim bmp As New Bitmap(baseImage.Width, baseImage.Height)
        Using grp As Graphics = Graphics.FromImage(bmp)
            grp.DrawImage(baseImage, 0, 0, baseImage.Width, baseImage.Height)
            If Not stampImage Is Nothing Then
                Dim bmpStamp As Bitmap = stampImage
                If chkWhite.Checked Then
                    If keyedStamp Is Nothing Then keyedStamp = WhiteToClear(stampImage)
                    bmpStamp = keyedStamp
                End If
                Dim cmAlpha As New ColorMatrix
                cmAlpha.Matrix33 = numAlpha.Value / 100
                Using iaAlpha As New ImageAttributes
                    iaAlpha.SetColorMatrix(cmAlpha)
                    grp.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                    grp.DrawImage(bmpStamp, StampRect, 0, 0, bmpStamp.Width, bmpStamp.Height, GraphicsUnit.Pixel, iaAlpha)
                End Using
            End If
        End Using
        Return bmp
    End Function

    Private Sub ShowPreview()
        If baseImage Is Nothing Then Exit Sub
        Dim imgOld As System.Drawing.Image = PictureBox1.Image
        PictureBox1.Image = Compose()
        If Not imgOld Is Nothing Then imgOld.Dispose()
    End Sub

    Private Sub MoveStamp(ByVal intX As Integer, ByVal intY As Integer)
        numX.Value = Math.Max(numX.Minimum, Math.Min(numX.Maximum, intX))
        numY.Value = Math.Max(numY.Minimum, Math.Min(numY.Maximum, intY))
    End Sub

    Private Sub butOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOpen.Click
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        Try
            OpenBase(OpenFileDialog1.FileName)
        Catch ex As Exception
            MessageBox.Show("無法載入圖檔！！" & vbCrLf & ex.Message, "訊息", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub butStamp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butStamp.Click
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        Try
            OpenStamp(OpenFileDialog1.FileName)
        Catch ex As Exception
            MessageBox.Show("無法載入圖檔！！" & vbCrLf & ex.Message, "訊息", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub Settings_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles numX.ValueChanged, numY.ValueChanged, numSize.ValueChanged, numAlpha.ValueChanged, chkWhite.CheckedChanged
        ShowPreview()
    End Sub

    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PictureBox1.MouseDown
        If stampImage Is Nothing OrElse e.Button <> MouseButtons.Left Then Exit Sub
        Dim rectStamp As Rectangle = StampRect()
        ' A press outside the stamp first centres it there.
        If Not rectStamp.Contains(e.Location) Then
            MoveStamp(e.X - rectStamp.Width \ 2, e.Y - rectStamp.Height \ 2)
            rectStamp = StampRect()
        End If
        dragOffset = New Point(e.X - rectStamp.X, e.Y - rectStamp.Y)
        dragging = True
    End Sub

    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PictureBox1.MouseMove
        If dragging Then MoveStamp(e.X - dragOffset.X, e.Y - dragOffset.Y)
    End Sub

    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PictureBox1.MouseUp
        dragging = False
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        If baseImage Is Nothing Then
            MessageBox.Show("請先開啟圖片。", "訊息", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        result = Compose()
        If Not stampImage Is Nothing Then
            lastStamp(caller) = New Object() {stampPath, numSize.Value, numAlpha.Value, chkWhite.Checked, numX.Value, numY.Value}
        End If
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' The result stays with the caller; only the working pictures are let go.
        PictureBox1.Image = Nothing
        If Not baseImage Is Nothing Then baseImage.Dispose()
        If Not stampImage Is Nothing Then stampImage.Dispose()
        If Not keyedStamp Is Nothing Then keyedStamp.Dispose()
    End Sub
End Class
