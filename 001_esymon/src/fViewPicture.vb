''' <summary>
''' Shows a picture, given as an image or as a file path, with the PictureBoxSizeMode given by
''' its number (2 AutoSize, 4 Zoom), and lets the user save it as PNG.
''' </summary>
Public Class fViewPicture
    Dim oPicture As Object
    Dim iSizeMode As Integer

    Public Sub New(Picture As Object, SizeMode As Integer)
        InitializeComponent()
        oPicture = Picture : iSizeMode = SizeMode
    End Sub

    Private Sub fViewPicture_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = LocRM.GetString("sLbl1_fViewPicture")
        btSaveAs.Text = LocRM.GetString("SaveAs")
        btClose.Text = LocRM.GetString("Close")
        If TypeOf oPicture Is Image Then
            pbPicture.Image = DirectCast(oPicture, Image)
        Else
            ' A copy is shown so the file is not kept locked.
            Using img As Image = Image.FromFile(CStr(oPicture))
                pbPicture.Image = New Bitmap(img)
            End Using
        End If
        pbPicture.SizeMode = CType(iSizeMode, PictureBoxSizeMode)
        ' An auto-sized picture keeps its size and the panel scrolls; any other mode fills the window.
        If pbPicture.SizeMode <> PictureBoxSizeMode.AutoSize Then pbPicture.Dock = DockStyle.Fill
    End Sub

    Private Sub btSaveAs_Click(sender As Object, e As EventArgs) Handles btSaveAs.Click
        SaveFileDialog1.FileName = ""
        If SaveFileDialog1.ShowDialog = DialogResult.OK Then
            pbPicture.Image.Save(SaveFileDialog1.FileName, Imaging.ImageFormat.Png)
        End If
    End Sub
End Class
