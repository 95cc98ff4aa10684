''' <summary>
''' One entry of the recent-projects list, which Form1 keeps in RecentProjects.dat through the
''' BinaryFormatter.
''' </summary>
<Serializable()>
Public Structure projectStruct
    Public Name As String
    Public path As String
End Structure
