''' <summary>
''' Holds the drawing state shared by the two plot areas: graphics surfaces, each area's axis
''' channels and full scales, the latest value per channel, current x positions, timing for the time
''' axis, and the CSV line limit.
''' </summary>
Class ClsGRAPH
    Public MeasStartTime As DateTime
    Public Ymax As Double
    Public Xmax As Double
    Public Width As Integer
    Public Height As Integer
    Public gArea(mApp.AREA_MAX) As Graphics
    Public YWorkData As Integer
    Public GraphArea(mApp.AREA_MAX, mApp.AXIES_MAX) As Integer
    Public GraphMax(mApp.AREA_MAX, mApp.AXIES_MAX) As Double
    Public gData(mApp.GRAPH_MAX) As Double
    Public TimeElapsed As TimeSpan
    Public TimeOffset As TimeSpan
    Public XPos(mApp.AREA_MAX) As Double
    Public OldThres As Integer
    Public MaxSaveLines As Integer
End Class
