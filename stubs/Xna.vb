' Stand-in for the XNA Framework 4.0, which no registry serves: only the members Client XNA
' calls, drawing with System.Drawing into the Windows Forms control that the device is made for.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Microsoft.Xna.Framework
    Public Structure Rectangle
        Public X, Y, Width, Height As Integer

        Public Sub New(x As Integer, y As Integer, width As Integer, height As Integer)
            Me.X = x : Me.Y = y : Me.Width = width : Me.Height = height
        End Sub

        Friend Function ToDrawing() As System.Drawing.Rectangle
            Return New System.Drawing.Rectangle(X, Y, Width, Height)
        End Function
    End Structure

    Public Structure Color
        Public PackedValue As UInteger
        Public Shared ReadOnly White As New Color With {.PackedValue = &HFFFFFFFFUI}
    End Structure
End Namespace

Namespace Microsoft.Xna.Framework.Graphics
    Public Enum GraphicsProfile
        HiDef
    End Enum

    Public Enum PresentInterval
        Immediate
    End Enum

    Public Class PresentationParameters
        Public PresentationInterval As PresentInterval
        Public DeviceWindowHandle As IntPtr
        Public IsFullScreen As Boolean
    End Class

    Public Class GraphicsAdapter
        Public Shared ReadOnly Adapters() As GraphicsAdapter = {New GraphicsAdapter}
    End Class

    Public Interface IGraphicsDeviceService
        ReadOnly Property GraphicsDevice As GraphicsDevice
    End Interface

    Public Class GraphicsDevice
        Friend ReadOnly BackBuffer As Bitmap
        Private ReadOnly Surface As Control

        Public Sub New(adapter As GraphicsAdapter, graphicsProfile As GraphicsProfile, presentationParameters As PresentationParameters)
            Surface = Control.FromHandle(presentationParameters.DeviceWindowHandle)
            BackBuffer = New Bitmap(Surface.Width, Surface.Height)
            ' Mono shows a form only once its Load handler returns; showing it again puts it on screen.
            Dim Owner As Form = Surface.FindForm()
            If Owner.Visible Then Owner.Hide() : Owner.Show()
        End Sub

        Public Sub Present()
            ' Drawing on a closed window can bring Mono down.
            If Surface.IsDisposed Then Return
            Using Screen As System.Drawing.Graphics = Surface.CreateGraphics()
                Screen.DrawImageUnscaled(BackBuffer, 0, 0)
            End Using
        End Sub
    End Class

    Public Class Texture2D
        Friend ReadOnly Image As Bitmap

        Friend Sub New(image As Bitmap)
            Me.Image = image
        End Sub
    End Class

    Public Class SpriteBatch
        Private ReadOnly Device As GraphicsDevice
        Private Canvas As System.Drawing.Graphics

        Public Sub New(graphicsDevice As GraphicsDevice)
            Device = graphicsDevice
        End Sub

        Public Sub Begin()
            Canvas = System.Drawing.Graphics.FromImage(Device.BackBuffer)
        End Sub

        ' White, the only colour drawn with, leaves the texture's colours as they are.
        Public Sub Draw(texture As Texture2D, destinationRectangle As Rectangle, sourceRectangle As Rectangle, color As Color)
            Canvas.DrawImage(texture.Image, destinationRectangle.ToDrawing(), sourceRectangle.ToDrawing(), GraphicsUnit.Pixel)
        End Sub

        Public Sub [End]()
            Canvas.Dispose()
        End Sub
    End Class
End Namespace

Namespace Microsoft.Xna.Framework.Content
    Public Class ContentManager
        Public RootDirectory As String = ""

        Public Sub New(serviceProvider As IServiceProvider)
            If TypeOf serviceProvider.GetService(GetType(Graphics.IGraphicsDeviceService)) IsNot Graphics.IGraphicsDeviceService Then
                Throw New InvalidOperationException("No IGraphicsDeviceService among the services.")
            End If
        End Sub

        ' Reads the content's source picture, RootDirectory\name.png, from the program's own folder.
        Public Function Load(Of T)(assetName As String) As T
            Dim Root As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, RootDirectory)
            Return CType(CObj(New Graphics.Texture2D(New Bitmap(IO.Path.Combine(Root, assetName & ".png")))), T)
        End Function
    End Class
End Namespace
