''' <summary>
''' Holds a station's name, UK and international URLs and a processing flag in public fields, and
''' returns the name from ToString.
''' </summary>
Public Class clsStation
    Public UKUrl As String
    Public InternationalUrl As String
    Public Name As String
    Public NeedsProcessing As Boolean

    Public Overrides Function ToString() As String
        Return Me.Name
    End Function

    ''' <summary>
    ''' Me is needed on each assignment because every parameter shares its field's name and would
    ''' otherwise shadow it.
    ''' </summary>
    Public Sub New(ByVal Name As String, ByVal UKUrl As String, ByVal InternationalUrl As String, ByVal NeedsProcessing As Boolean)
        Me.Name = Name
        Me.UKUrl = UKUrl
        Me.InternationalUrl = InternationalUrl
        Me.NeedsProcessing = NeedsProcessing
    End Sub
End Class
