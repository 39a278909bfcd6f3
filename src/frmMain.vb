' Builds a tile map in memory, creates an XNA graphics device on a picture box, and redraws the
' map every frame. Load fills map 1, shows the form, then calls InitalizeGraphics, which creates
' the device, content manager and sprite batch and then loads the tileset; GameLoop needs all of
' these first. Each frame draws the ground layer, then the mask layer over it, presents, and pumps
' messages until the form is disposed.
Imports Microsoft.Xna.Framework.Graphics
Public Class frmMain

    Public GDevice As GraphicsDevice
    Public OurContent As clsContent.GameContent
    Public Tileset As Texture2D
    Public SBatch As SpriteBatch

    Public Function InitalizeGraphics(ByRef Surface As PictureBox) As Boolean
        Try
            Dim PP As New PresentationParameters
            ' Immediate means Present does not wait for vertical sync, so the loop runs as fast as
            ' it can.
            PP.PresentationInterval = PresentInterval.Immediate
            PP.DeviceWindowHandle = Surface.Handle
            PP.IsFullScreen = False

            Dim TheAdapter As GraphicsAdapter = GraphicsAdapter.Adapters(0)

            GDevice = New GraphicsDevice(TheAdapter, GraphicsProfile.HiDef, PP)
            OurContent = New clsContent.GameContent(GDevice)
            OurContent.Content.RootDirectory = "Content"

            'Create Sprite batch
            SBatch = New SpriteBatch(GDevice)

            LoadGraphics()
            Return True
        Catch ex As Exception
            ' Any failure during setup becomes False, and Load then shows a message and ends.
            Return False
        End Try
    End Function
    Public Sub LoadGraphics()
        Tileset = OurContent.Content.Load(Of Texture2D)("2")

    End Sub

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim x As Integer
        Dim y As Integer

        P(MyIndex).Map = 1

        For x = 0 To 50
            For y = 0 To 50
                Tile(1, x, y, LAYER_GROUND).X = 0
                Tile(1, x, y, LAYER_GROUND).Y = 0

                Tile(1, 3, 7, LAYER_MASK).X = 7
                Tile(1, 3, 7, LAYER_MASK).Y = 0
            Next
        Next


        For x = 0 To 50
            ' GameLoop uses these as inclusive upper bounds, so the map is 51 by 51 cells of 32
            ' pixels, 1632 pixels across.
            Map(x).X = 50
            Map(x).Y = 50
        Next

        ' GameLoop returns only once the form is closed, so the form must be shown before it starts.
        Me.Show()

        'Initialize Graphics
        If Not InitalizeGraphics(PBGame) Then
            MessageBox.Show("Error while initializing graphics")
            End
        End If

        GameLoop()

    End Sub
    Private Sub GameLoop()
        While Not IsDisposed

            SBatch.Begin()
            Dim x As Integer
            Dim y As Integer

            ' Draw Map Tile(s)
            For x = 0 To Map(P(MyIndex).Map).X
                For y = 0 To Map(P(MyIndex).Map).Y
                    ' Tile X and Y pick a 32-pixel cell in the tileset, so a mask value of (7,0)
                    ' drawn at cell (3,7) copies source (224,0) to destination (96,224).
                    SBatch.Draw(Tileset, New Microsoft.Xna.Framework.Rectangle(x * 32, y * 32, 32, 32), New Microsoft.Xna.Framework.Rectangle(Tile(P(MyIndex).Map, x, y, LAYER_GROUND).X * 32, Tile(P(MyIndex).Map, x, y, LAYER_GROUND).Y * 32, 32, 32), Microsoft.Xna.Framework.Color.White)
                Next
            Next

            SBatch.End()

            SBatch.Begin()
            ' Draw Mask Tile(s)

            For x = 0 To Map(P(MyIndex).Map).X
                For y = 0 To Map(P(MyIndex).Map).Y
                    SBatch.Draw(Tileset, New Microsoft.Xna.Framework.Rectangle(x * 32, y * 32, 32, 32), New Microsoft.Xna.Framework.Rectangle(Tile(P(MyIndex).Map, x, y, LAYER_MASK).X * 32, Tile(P(MyIndex).Map, x, y, LAYER_MASK).Y * 32, 32, 32), Microsoft.Xna.Framework.Color.White)
                Next
            Next

            SBatch.End()

            GDevice.Present()

            ' Lets window messages run, since Load does not return while the loop runs.
            Application.DoEvents()

        End While
    End Sub

End Class
