''' <summary>
''' Helpers for hosting InteropUserControl as an ActiveX control: OLE colour conversion for the
''' colour properties, and the focus handling that makes the control raise Leave and validation
''' when focus leaves it as a whole.
''' </summary>
Friend Module ActiveXControlHelpers

    Public Function GetOleColorFromColor(ByVal oColor As Color) As Integer
        Return ColorTranslator.ToOle(oColor)
    End Function

    Public Function GetColorFromOleColor(ByVal nOleColor As Integer) As Color
        Return ColorTranslator.FromOle(nOleColor)
    End Function

    ''' <summary>
    ''' The control itself lost focus: run the same check its children's LostFocus runs.
    ''' </summary>
    Public Sub HandleFocus(ByVal oControl As InteropUserControl)
        oControl.ValidationHandler(oControl, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Hands LostFocus of a control added to the user control, and of all its children, to the
    ''' handler.
    ''' </summary>
    Public Sub WireUpHandlers(ByVal oControl As Control, ByVal oHandler As EventHandler)
        AddHandler oControl.LostFocus, oHandler
        For Each oChild As Control In oControl.Controls
            WireUpHandlers(oChild, oHandler)
        Next
    End Sub

End Module
