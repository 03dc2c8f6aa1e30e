''' <summary>
''' Empty class; inside fenviza this name hides any same-named framework type.
''' </summary>
Public Class GCLargeObjectHeapCompactionMode

End Class
