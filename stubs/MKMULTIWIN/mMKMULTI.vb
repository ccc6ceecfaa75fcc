' Stand-in for the maker's 3D engine MKMULTIWIN: its vertex and frame-rate types.
Namespace MKMULTIWIN
    Public Module mMKMULTI
        Public Structure D3DVERTEX
            Public X As Single
            Public Y As Single
            Public Z As Single
        End Structure

        ''' <summary>
        ''' Frames a second that EndeSynchronisation paces the loop at.
        ''' </summary>
        Public Enum FRAMES
            F40 = 40
        End Enum
    End Module
End Namespace
