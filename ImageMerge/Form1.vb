''' <summary>
''' Lays a stamp or second picture over a picture and hands back the result. The stamp is placed
''' with X/Y (pixels of the picture, from its top-left corner).
''' </summary>
Public Class Form1
    Private baseImage As Bitmap
    Private stampImage As Bitmap
    Private result As System.Drawing.Image

    Public Sub New(ByVal caller As String)
        MyBase.New()

        '此為 Windows Form 設計工具所需的呼叫。
        InitializeComponent()

        Me.Text = "圖片合成 - " & caller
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
        ShowPreview()
    End Sub

    Private Sub OpenStamp(ByVal path As String)
        If Not stampImage Is Nothing Then stampImage.Dispose()
        stampImage = LoadImage(path)
        ShowPreview()
    End Sub

    Private Function Compose() As Bitmap
        Dim bmp As New Bitmap(baseImage.Width, baseImage.Height)
        Using grp As Graphics = Graphics.FromImage(bmp)
            grp.DrawImage(baseImage, 0, 0, baseImage.Width, baseImage.Height)
            If Not stampImage Is Nothing Then
                grp.DrawImage(stampImage, numX.Value, numY.Value, stampImage.Width, stampImage.Height)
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

    Private Sub butOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOpen.Click, butStamp.Click
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        Try
            If sender Is butOpen Then
                OpenBase(OpenFileDialog1.FileName)
            Else
                OpenStamp(OpenFileDialog1.FileName)
            End If
        Catch ex As Exception
            MessageBox.Show("無法載入圖檔！！" & vbCrLf & ex.Message, "訊息", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub Settings_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles numX.ValueChanged, numY.ValueChanged
        ShowPreview()
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
        If baseImage Is Nothing Then
            MessageBox.Show("請先開啟圖片。", "訊息", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        result = Compose()
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' The result stays with the caller; only the working pictures are let go.
        PictureBox1.Image = Nothing
        If Not baseImage Is Nothing Then baseImage.Dispose()
        If Not stampImage Is Nothing Then stampImage.Dispose()
    End Sub
End Class
