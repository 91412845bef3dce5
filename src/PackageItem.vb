''' <summary>
''' One file of a package (.pgf) being opened: where it was extracted, where it goes and the object it holds.
''' </summary>
Public Class PackageItem
    Public Property Name As String
    Public Property SourceFullFilePath As String
    Public Property SourceFileName As String
    Public Property DestinationFileName As String
    Public Property DestinationFullFilePath As String
    Public Property Ignore As Boolean
    'ResourceSound, Author, CountTechnique, DreamScript, Schedule, ScheduleItem, ScheduleList, ScheduleListItem, Sound or Wait
    Public Property Type As String
    Public Property Author As Author
    Public Property CountTechnique As CountTechnique
    Public Property DreamScript As DreamScript
    Public Property Schedule As Schedule
    Public Property ScheduleItem As ScheduleItem
    Public Property ScheduleList As ScheduleList
    Public Property ScheduleListItem As ScheduleListItem
    Public Property Sound As Sound
    Public Property Wait As Wait
End Class
