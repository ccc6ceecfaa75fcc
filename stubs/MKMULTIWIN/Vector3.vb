' Stand-in for Managed DirectX: only the vector that the editor hands to RaumCollision.
Namespace Microsoft.DirectX
    Public Structure Vector3
        Public X As Single
        Public Y As Single
        Public Z As Single

        Public Sub New(ByVal X As Single, ByVal Y As Single, ByVal Z As Single)
            Me.X = X
            Me.Y = Y
            Me.Z = Z
        End Sub
    End Structure
End Namespace
