''' <summary>
''' Contract shared by a tracked game and its per-user master: the master lists its child games
''' in Games, each child points back through Parent, AttachedProcess holds the attached process,
''' Initialize starts tracking once a process is found and Halte stops it after that process
''' exits.
''' </summary>
Public Interface iGame
    Property Name() As String
    Property FileName() As String
    Property UserAccount() As String
    Property AttachedProcess() As Diagnostics.Process
    ReadOnly Property ProcessName() As String
    Property Schedules() As Hashtable
    Property TimeNotice() As Integer
    ReadOnly Property TimeStamp() As String
    ReadOnly Property isMaster() As Boolean
    Property Games() As ArrayList
    Property Parent() As Game
    ReadOnly Property isRunning() As Boolean
    ReadOnly Property ProcessExec() As String
    Sub Initialize()
    Sub Add(ByVal thisSchedule As GameSchedulePerDay)
    Sub Add(ByVal dDay As System.DayOfWeek, ByVal dPlayFrom As Date, ByVal dPlayTo As Date, ByVal dTimeLimit As Double, ByVal bNoLimit As Boolean)
    Sub Start()
    Sub Halte()
End Interface
