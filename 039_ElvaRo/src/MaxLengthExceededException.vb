''' <summary>
''' Thrown by a property setter when a value is longer than its database column allows.
''' Carries the rejected value, the limit, the table and the setter's method name.
''' </summary>
<Serializable()>
Public Class MaxLengthExceededException
    Inherits ApplicationException

    Private ReadOnly _Value As String
    Private ReadOnly _MaxLength As Integer
    Private ReadOnly _TableName As String
    Private ReadOnly _MethodName As String

    Public Sub New(ByVal psValue As String, ByVal piMaxLength As Integer, ByVal psTableName As String, ByVal psMethodName As String)
        MyBase.New(BuildMessage(psValue, piMaxLength, psTableName, psMethodName))
        _Value = psValue
        _MaxLength = piMaxLength
        _TableName = psTableName
        _MethodName = psMethodName
    End Sub

    Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
        _Value = info.GetString("Value")
        _MaxLength = info.GetInt32("MaxLength")
        _TableName = info.GetString("TableName")
        _MethodName = info.GetString("MethodName")
    End Sub

    Public Overrides Sub GetObjectData(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
        MyBase.GetObjectData(info, context)
        info.AddValue("Value", _Value)
        info.AddValue("MaxLength", _MaxLength)
        info.AddValue("TableName", _TableName)
        info.AddValue("MethodName", _MethodName)
    End Sub

    Private Shared Function BuildMessage(ByVal psValue As String, ByVal piMaxLength As Integer, ByVal psTableName As String, ByVal psMethodName As String) As String
        ' A setter's method name is "set_Field"; the field name alone reads better in the message.
        Dim lsField As String = If(psMethodName, "")
        If lsField.StartsWith("set_", StringComparison.Ordinal) Then lsField = lsField.Substring(4)
        Dim liLength As Integer = If(psValue Is Nothing, 0, psValue.Length)
        Return String.Format("The value for {0}.{1} is {2} characters long; at most {3} are allowed.", psTableName, lsField, liLength, piMaxLength)
    End Function

    ''' <summary>The value that was rejected.</summary>
    Public ReadOnly Property Value As String
        Get
            Return _Value
        End Get
    End Property

    ''' <summary>The largest length the column takes.</summary>
    Public ReadOnly Property MaxLength As Integer
        Get
            Return _MaxLength
        End Get
    End Property

    Public ReadOnly Property TableName As String
        Get
            Return _TableName
        End Get
    End Property

    Public ReadOnly Property MethodName As String
        Get
            Return _MethodName
        End Get
    End Property
End Class

''' <summary>
''' Thrown when a required field was left blank. Names the field the user was asked for.
''' </summary>
<Serializable()>
Public Class FieldRequiredException
    Inherits ApplicationException

    Private ReadOnly _FieldName As String

    Public Sub New(ByVal psMessage As String, ByVal psFieldName As String, ByVal pInnerException As Exception)
        MyBase.New(psMessage, pInnerException)
        _FieldName = psFieldName
    End Sub

    Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
        _FieldName = info.GetString("FieldName")
    End Sub

    Public Overrides Sub GetObjectData(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
        MyBase.GetObjectData(info, context)
        info.AddValue("FieldName", _FieldName)
    End Sub

    Public ReadOnly Property FieldName As String
        Get
            Return _FieldName
        End Get
    End Property
End Class
