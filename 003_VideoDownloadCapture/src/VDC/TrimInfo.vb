Namespace VDC

    ''' <summary>
    ''' trim info
    ''' </summary>
    ''' <remarks></remarks>
    Public Class TrimInfo

        ''' <summary>
        ''' The two DateTimePicker fields are not set here and keep DateTime.MinValue until
        ''' assigned.
        ''' </summary>
        Public Sub New()
            Me.Enabled = False
            Me.StartTime = 0
            Me.EndTime = 0
        End Sub

        ''' <summary>
        ''' If trim is enabled 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enabled() As Boolean

        ''' <summary>
        ''' trim start time
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property StartTime() As Integer

        ''' <summary>
        ''' trim end time
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EndTime() As Integer


        ''' <summary>
        ''' Kept apart from StartTime; nothing in this class keeps the two in step.
        ''' </summary>
        Public Property StartTime_DateTimePicker As DateTime

       
        Public Property EndTime_DateTimePicker As DateTime
         
    End Class

End Namespace
