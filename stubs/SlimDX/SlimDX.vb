' Stand-in for the SlimDX DirectX library, written from the program's calls. There is no Direct3D
' device: a texture taken from a native pointer keeps that pointer and an image of its own (1 x 1,
' since no device memory can be read), and ToStream encodes that image for real.
Namespace SlimDX
    Public Class DataStream
        Inherits IO.MemoryStream
        Friend Sub New(data As Byte())
            MyBase.New(data, False)
        End Sub
    End Class
End Namespace

Namespace SlimDX.Direct3D9
    Public Enum ImageFileFormat
        Bmp = 0
    End Enum

    Public MustInherit Class BaseTexture
        Implements IDisposable
        Friend Pointer As IntPtr
        Friend Image As New Bitmap(1, 1, Imaging.PixelFormat.Format32bppArgb)

        Public Shared Function ToStream(texture As BaseTexture, format As ImageFileFormat) As DataStream
            If texture Is Nothing OrElse texture.Image Is Nothing Then Throw New ObjectDisposedException("texture")
            Using ms As New IO.MemoryStream()
                texture.Image.Save(ms, Imaging.ImageFormat.Bmp)
                Return New DataStream(ms.ToArray())
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            If Image IsNot Nothing Then Image.Dispose()
            Image = Nothing
        End Sub
    End Class

    Public Class Texture
        Inherits BaseTexture
        Public Shared Function FromPointer(pointer As IntPtr) As Texture
            Return New Texture With {.Pointer = pointer}
        End Function
    End Class
End Namespace
