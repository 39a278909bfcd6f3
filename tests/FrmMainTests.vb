Imports Client_XNA
Imports System.IO
Imports System.Threading
Imports Xunit

''' <summary>
''' Checks frmMain's drawing against a generated tile sheet. The sheet is written where the form's
''' content loading looks for it. The first test shows the form on its own STA thread and reads the
''' game picture box back from the screen. The second test checks that graphics setup reports
''' failure while the sheet is absent.
''' </summary>
Public Class FrmMainTests
    ''' <summary>
    ''' Both tests write or delete this one file, so they share it.
    ''' </summary>
    Private Shared ReadOnly Sheet As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Content", "2.png")

    ' Cell 0 green, cell 7 red, the cells between blue.
    Private Shared Sub WriteSheet()
        ' Eight 32-pixel cells in a row, so cell n spans x from n*32 to n*32+31.
        Using Picture As New Bitmap(256, 32), Canvas As Graphics = Graphics.FromImage(Picture)
            Canvas.Clear(Color.Blue)
            Canvas.FillRectangle(Brushes.Green, 0, 0, 32, 32)
            Canvas.FillRectangle(Brushes.Red, 224, 0, 32, 32)
            Picture.Save(Sheet)
        End Using
    End Sub

    Private Shared Function TileColour(Shot As Bitmap, X As Integer, Y As Integer) As Integer
        ' Samples the centre pixel of a 32-pixel tile, so tile (3,7) is read at pixel (112,240).
        Return Shot.GetPixel(X * 32 + 16, Y * 32 + 16).ToArgb()
    End Function

    <Fact>
    Public Sub DrawsMaskTileOverGround()
        WriteSheet()
        Dim Game As Form = Nothing
        Dim UI As New Thread(Sub()
                                 Game = New frmMain()
                                 Game.Show()
                             End Sub) With {.IsBackground = True}
        UI.SetApartmentState(ApartmentState.STA)
        UI.Start()
        ' 160 by 288 pixels covers five by nine tiles.
        Dim Shot As New Bitmap(160, 288)
        ' Polls every half second for up to 30 seconds, until the red tile appears or time runs
        ' out.
        For Attempt As Integer = 1 To 60
            Thread.Sleep(500)
            If Game Is Nothing OrElse Not Game.IsHandleCreated Then Continue For
            ' The control's screen position must be read on the form's own thread.
            Dim Origin As Point = CType(Game.Invoke(Function() Game.Controls("PBGame").PointToScreen(Point.Empty)), Point)
            Using Canvas As Graphics = Graphics.FromImage(Shot)
                Canvas.CopyFromScreen(Origin, Point.Empty, Shot.Size)
            End Using
            If TileColour(Shot, 3, 7) = Color.Red.ToArgb() Then Exit For
        Next
        Assert.Equal(Color.Red.ToArgb(), TileColour(Shot, 3, 7))
        ' Only the four tiles next to (3,7) are checked.
        For Each Beside As Point In {New Point(2, 7), New Point(4, 7), New Point(3, 6), New Point(3, 8)}
            Assert.Equal(Color.Green.ToArgb(), TileColour(Shot, Beside.X, Beside.Y))
        Next
        Game.Invoke(Sub() Game.Close())
        Assert.True(UI.Join(10000))
    End Sub

    <Fact>
    Public Sub InitalizeGraphicsNeedsTheTileSheet()
        Dim Game As New frmMain()
        Dim Surface As PictureBox = Game.Controls("PBGame")
        ' With the sheet removed, InitalizeGraphics must return False rather than throw.
        File.Delete(Sheet)
        Assert.False(Game.InitalizeGraphics(Surface))
        WriteSheet()
        Assert.True(Game.InitalizeGraphics(Surface))
    End Sub
End Class
