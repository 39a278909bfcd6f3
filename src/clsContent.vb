Imports Microsoft.Xna.Framework.Content
Imports Microsoft.Xna.Framework.Graphics
''' <summary>
''' Lets a ContentManager be built around an existing GraphicsDevice. GameContent keeps the device
''' and gives itself to the ContentManager as the provider of IGraphicsDeviceService. Callers then
''' load assets through the public Content field.
''' </summary>
Public Class clsContent

    ' Hands the device on to the ContentManager, which asks its services for IGraphicsDeviceService.
    Public Class GameContent
        Implements IServiceProvider, IGraphicsDeviceService

        Public Content As ContentManager
        Private Device As GraphicsDevice

        Public Sub New(ByVal GDevice As GraphicsDevice)
            Device = GDevice
            ' Device is set before the manager is built, so that any device service the manager's
            ' constructor requests already holds it.
            Content = New ContentManager(Me)
        End Sub

        Public Function GetService(ByVal serviceType As Type) As Object Implements IServiceProvider.GetService
            ' Only the graphics device service is offered, and Nothing is returned for every other
            ' type.
            If serviceType Is GetType(IGraphicsDeviceService) Then Return Me
            Return Nothing
        End Function

        Public ReadOnly Property GraphicsDevice As GraphicsDevice Implements IGraphicsDeviceService.GraphicsDevice
            Get
                Return Device
            End Get
        End Property
    End Class

End Class
