''' <summary>
''' Holds one shared reference to each window, so NetWork can show Index again.
''' </summary>
Public Module Helper
    Public IndexForm As Index
    Public NetWorkForm As NetWork
End Module
