''' <summary>
''' Exams and CdlExams each hold one Exam per test, and every Exam starts with an empty status, a
''' date of 1 January 1900 and a count of zero.
''' </summary>
Public Class Exams
    ''' <summary>
    ''' Each property is created with its own Exam, so a nested read such as VisionExam.ExamStatus
    ''' works before any data is assigned.
    ''' </summary>
    Public Property VisionExam As New Exam
    Public Property RoadSignExam As New Exam
    Public Property RoadRulesExam As New Exam
    Public Property DrivingExam As New Exam
    Public Property MotorcycleRulesExam As New Exam
    Public Property MotorcycleSkillsExam As New Exam
End Class

Public Class Exam
    Public Property ExamStatus As String = ""
    Public Property DateTaken As Date = "1/1/1900"
    Public Property ExamCount As Integer = 0
End Class

Public Class CdlExams
    Public Property VisionExam As New Exam
    Public Property GeneralKnowledgeExam As New Exam
    Public Property AirBrakesExam As New Exam
    Public Property CombinedVehicleExam As New Exam
    Public Property DoubleTriplesExam As New Exam
    Public Property TankerExam As New Exam
    Public Property HazardousMaterialExam As New Exam
    Public Property PassengerTransportExam As New Exam
    Public Property InspectionExam As New Exam
    Public Property SkillsExam As New Exam
    Public Property BasicSkillsExam As New Exam
    Public Property SchoolBusExam As New Exam
End Class
