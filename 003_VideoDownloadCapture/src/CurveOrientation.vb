''' <summary>
''' A two-way choice, Left or Right, for a curve's orientation.
''' </summary>
Public Enum CurveOrientation
    Left
    Right
End Enum
