' Stand-in for Managed DirectX (Microsoft.DirectX), which cannot be had on this machine.
' Only the members that Form1 calls: vectors and Direct3D's left-handed, row-vector matrices.
Namespace Microsoft.DirectX

    Public Structure Vector3
        Public X, Y, Z As Single

        Public Sub New(ByVal valueX As Single, ByVal valueY As Single, ByVal valueZ As Single)
            X = valueX
            Y = valueY
            Z = valueZ
        End Sub

        Friend Function Minus(ByVal other As Vector3) As Vector3
            Return New Vector3(X - other.X, Y - other.Y, Z - other.Z)
        End Function

        Friend Function Dot(ByVal other As Vector3) As Single
            Return X * other.X + Y * other.Y + Z * other.Z
        End Function

        Friend Function Cross(ByVal other As Vector3) As Vector3
            Return New Vector3(Y * other.Z - Z * other.Y, Z * other.X - X * other.Z, X * other.Y - Y * other.X)
        End Function

        Friend Function Normalized() As Vector3
            Dim length As Single = CSng(Math.Sqrt(Dot(Me)))
            Return New Vector3(X / length, Y / length, Z / length)
        End Function
    End Structure

    Public Structure Matrix
        Public M11, M12, M13, M14 As Single
        Public M21, M22, M23, M24 As Single
        Public M31, M32, M33, M34 As Single
        Public M41, M42, M43, M44 As Single

        ''' <summary>Makes this matrix a translation by (x, y, z).</summary>
        Public Sub Translate(ByVal x As Single, ByVal y As Single, ByVal z As Single)
            M11 = 1 : M12 = 0 : M13 = 0 : M14 = 0
            M21 = 0 : M22 = 1 : M23 = 0 : M24 = 0
            M31 = 0 : M32 = 0 : M33 = 1 : M34 = 0
            M41 = x : M42 = y : M43 = z : M44 = 1
        End Sub

        Public Shared Function PerspectiveFovLH(ByVal fieldOfViewY As Single, ByVal aspectRatio As Single, ByVal znearPlane As Single, ByVal zfarPlane As Single) As Matrix
            Dim yScale As Single = CSng(1 / Math.Tan(fieldOfViewY / 2))
            Dim depth As Single = zfarPlane / (zfarPlane - znearPlane)
            Return New Matrix With {.M11 = yScale / aspectRatio, .M22 = yScale, .M33 = depth, .M34 = 1, .M43 = -znearPlane * depth}
        End Function

        Public Shared Function LookAtLH(ByVal cameraPosition As Vector3, ByVal cameraTarget As Vector3, ByVal cameraUpVector As Vector3) As Matrix
            Dim zAxis As Vector3 = cameraTarget.Minus(cameraPosition).Normalized()
            Dim xAxis As Vector3 = cameraUpVector.Cross(zAxis).Normalized()
            Dim yAxis As Vector3 = zAxis.Cross(xAxis)
            Return New Matrix With {
                .M11 = xAxis.X, .M12 = yAxis.X, .M13 = zAxis.X,
                .M21 = xAxis.Y, .M22 = yAxis.Y, .M23 = zAxis.Y,
                .M31 = xAxis.Z, .M32 = yAxis.Z, .M33 = zAxis.Z,
                .M41 = -xAxis.Dot(cameraPosition), .M42 = -yAxis.Dot(cameraPosition), .M43 = -zAxis.Dot(cameraPosition), .M44 = 1}
        End Function

        Public Shared Operator *(ByVal left As Matrix, ByVal right As Matrix) As Matrix
            Dim a As Single(,) = left.ToArray(), b As Single(,) = right.ToArray()
            Dim c(3, 3) As Single
            For i As Integer = 0 To 3
                For j As Integer = 0 To 3
                    For k As Integer = 0 To 3
                        c(i, j) += a(i, k) * b(k, j)
                    Next
                Next
            Next
            Return New Matrix With {
                .M11 = c(0, 0), .M12 = c(0, 1), .M13 = c(0, 2), .M14 = c(0, 3),
                .M21 = c(1, 0), .M22 = c(1, 1), .M23 = c(1, 2), .M24 = c(1, 3),
                .M31 = c(2, 0), .M32 = c(2, 1), .M33 = c(2, 2), .M34 = c(2, 3),
                .M41 = c(3, 0), .M42 = c(3, 1), .M43 = c(3, 2), .M44 = c(3, 3)}
        End Operator

        Private Function ToArray() As Single(,)
            Return New Single(,) {{M11, M12, M13, M14}, {M21, M22, M23, M24}, {M31, M32, M33, M34}, {M41, M42, M43, M44}}
        End Function

        ''' <summary>Row vector (v, 1) times this matrix: x, y, z and w.</summary>
        Friend Function Transform(ByVal v As Vector3) As Single()
            Return New Single() {
                v.X * M11 + v.Y * M21 + v.Z * M31 + M41,
                v.X * M12 + v.Y * M22 + v.Z * M32 + M42,
                v.X * M13 + v.Y * M23 + v.Z * M33 + M43,
                v.X * M14 + v.Y * M24 + v.Z * M34 + M44}
        End Function
    End Structure

End Namespace
