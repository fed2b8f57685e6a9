' Stand-in for Managed DirectX (Microsoft.DirectX.Direct3D), which cannot be had on this machine.
' Only the members that Form1 calls. DrawSubset projects a mesh's faces through World x View x
' Projection and keeps them in the current Material's Diffuse colour; Present paints the frame,
' far faces first, with no lighting, textures or z-buffer, as the render control's background image.
Imports System.Collections.Generic
Imports System.Windows.Forms

Namespace Microsoft.DirectX.Direct3D

    Public Enum DeviceType
        Hardware = 1
        Reference = 2
    End Enum

    <Flags()> Public Enum CreateFlags
        SoftwareVertexProcessing = &H20
        HardwareVertexProcessing = &H40
    End Enum

    Public Enum SwapEffect
        Discard = 1
    End Enum

    Public Enum DepthFormat
        D16 = 80
    End Enum

    <Flags()> Public Enum ClearFlags
        Target = 1
        ZBuffer = 2
    End Enum

    Public Class PresentParameters
        Public Windowed As Boolean
        Public SwapEffect As SwapEffect
        Public EnableAutoDepthStencil As Boolean
        Public AutoDepthStencilFormat As DepthFormat
    End Class

    Public Structure Material
        Public Diffuse, Ambient, Specular As Color
        Public SpecularSharpness As Single
    End Structure

    Public Class Light
        Public Direction As Vector3
        Public Diffuse, Specular As Color
        Public Enabled As Boolean
    End Class

    Public Class Transforms
        Public Projection, View, World As Matrix
    End Class

    Public Class Device
        Public ReadOnly Transform As New Transforms()
        Public ReadOnly Lights As Light() = {New Light(), New Light(), New Light(), New Light(), New Light(), New Light(), New Light(), New Light()}
        Public Material As Material
        Private ReadOnly target As Control
        Private backColor As Color
        ' Each face: its depth from the camera, its colour and its points on the control.
        Private ReadOnly faces As New List(Of KeyValuePair(Of Single, KeyValuePair(Of Color, PointF())))

        ''' <summary>
        ''' Only the render window is kept; the adapter, device type, behaviour flags and
        ''' presentation parameters, which Managed DirectX uses to create the device, are ignored
        ''' here.
        ''' </summary>
        Public Sub New(ByVal adapter As Integer, ByVal deviceType As DeviceType, ByVal renderWindow As Control, ByVal behaviorFlags As CreateFlags, ByVal presentationParameters As PresentParameters)
            target = renderWindow
        End Sub

        ''' <summary>
        ''' Flags, depth and stencil are ignored: every call sets the background colour and drops
        ''' the collected faces, whereas Direct3D clears only the buffers the flags name.
        ''' </summary>
        Public Sub Clear(ByVal flags As ClearFlags, ByVal color As Color, ByVal zdepth As Single, ByVal stencil As Integer)
            backColor = color
            faces.Clear()
        End Sub

        ''' <summary>
        ''' Does nothing here, like EndScene, whereas in Direct3D drawing must fall between
        ''' BeginScene and EndScene.
        ''' </summary>
        Public Sub BeginScene()
        End Sub

        Public Sub EndScene()
        End Sub

        Friend Sub Draw(ByVal meshFaces As List(Of Vector3()))
            Dim worldViewProjection As Matrix = Transform.World * Transform.View * Transform.Projection
            Dim size As Size = target.ClientSize
            For Each face As Vector3() In meshFaces
                Dim points(face.Length - 1) As PointF
                Dim depth As Single = 0
                For i As Integer = 0 To face.Length - 1
                    Dim p As Single() = worldViewProjection.Transform(face(i))
                    If p(3) <= 0 Then GoTo NextFace ' behind the camera
                    points(i) = New PointF((p(0) / p(3) + 1) / 2 * size.Width, (1 - p(1) / p(3)) / 2 * size.Height)
                    depth += p(3) / face.Length
                Next
                faces.Add(New KeyValuePair(Of Single, KeyValuePair(Of Color, PointF()))(depth, New KeyValuePair(Of Color, PointF())(Material.Diffuse, points)))
NextFace:
            Next
        End Sub

        Public Sub Present()
            Dim frame As New Bitmap(Math.Max(target.ClientSize.Width, 1), Math.Max(target.ClientSize.Height, 1))
            Using g As Graphics = Graphics.FromImage(frame)
                g.Clear(backColor)
                faces.Sort(Function(a, b) b.Key.CompareTo(a.Key))
                For Each face In faces
                    Using brush As New SolidBrush(face.Value.Key)
                        g.FillPolygon(brush, face.Value.Value)
                    End Using
                Next
            End Using
            Dim previous As Image = target.BackgroundImage
            target.BackgroundImage = frame
            If previous IsNot Nothing Then previous.Dispose()
        End Sub
    End Class

    Public Class Mesh
        Private ReadOnly device As Device
        Private ReadOnly faces As New List(Of Vector3())

        Private Sub New(ByVal owner As Device)
            device = owner
        End Sub

        ''' <summary>A cylinder along z, centred on the origin, radius1 at -z and radius2 at +z, with end caps.</summary>
        Public Shared Function Cylinder(ByVal device As Device, ByVal radius1 As Single, ByVal radius2 As Single, ByVal length As Single, ByVal slices As Integer, ByVal stacks As Integer) As Mesh
            Dim mesh As New Mesh(device)
            Dim ring As Func(Of Integer, Integer, Vector3) =
                Function(slice, stack)
                    Dim radius As Single = radius1 + (radius2 - radius1) * stack / stacks
                    Dim angle As Double = 2 * Math.PI * slice / slices
                    Return New Vector3(CSng(radius * Math.Cos(angle)), CSng(radius * Math.Sin(angle)), length * (stack / stacks - 0.5F))
                End Function
            Dim bottom(slices - 1), top(slices - 1) As Vector3
            For slice As Integer = 0 To slices - 1
                bottom(slice) = ring(slice, 0)
                top(slice) = ring(slice, stacks)
                For stack As Integer = 0 To stacks - 1
                    mesh.faces.Add({ring(slice, stack), ring(slice + 1, stack), ring(slice + 1, stack + 1), ring(slice, stack + 1)})
                Next
            Next
            mesh.faces.Add(bottom)
            mesh.faces.Add(top)
            Return mesh
        End Function

        ''' <summary>A box centred on the origin: width along x, height along y, depth along z.</summary>
        Public Shared Function Box(ByVal device As Device, ByVal width As Single, ByVal height As Single, ByVal depth As Single) As Mesh
            Dim mesh As New Mesh(device)
            Dim corner As Func(Of Integer, Integer, Integer, Vector3) =
                Function(x, y, z) New Vector3(width * (x - 0.5F), height * (y - 0.5F), depth * (z - 0.5F))
            For side As Integer = 0 To 1
                mesh.faces.Add({corner(side, 0, 0), corner(side, 1, 0), corner(side, 1, 1), corner(side, 0, 1)})
                mesh.faces.Add({corner(0, side, 0), corner(1, side, 0), corner(1, side, 1), corner(0, side, 1)})
                mesh.faces.Add({corner(0, 0, side), corner(1, 0, side), corner(1, 1, side), corner(0, 1, side)})
            Next
            Return mesh
        End Function

        ''' <summary>
        ''' The attribute id is ignored, so the whole mesh is drawn, whereas Direct3D draws only the
        ''' faces in that attribute group.
        ''' </summary>
        Public Sub DrawSubset(ByVal attributeId As Integer)
            device.Draw(faces)
        End Sub
    End Class

End Namespace
