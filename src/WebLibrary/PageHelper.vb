Namespace Pelravia.WebLibrary

    Public Enum eControlState
        DefaultState
    End Enum

    Public NotInheritable Class PageHelper

        ''' <summary>
        ''' Returns the controls to the given state; in their default state text controls are empty.
        ''' </summary>
        Public Shared Sub ResetControls(ByVal State As eControlState, ByVal ParamArray Controls() As Control)
            For Each objControl As Control In Controls
                If TypeOf objControl Is ITextControl Then
                    CType(objControl, ITextControl).Text = String.Empty
                End If
            Next
        End Sub

    End Class

End Namespace
