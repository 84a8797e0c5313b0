Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

Imports ElvaRo

<System.ComponentModel.Description("Contains information related to auto generating compliances. - Individual Row Class for the tblAutoComplianceField Table")> _
Public Class cAutoComplianceField
    Inherits cBaseAutoComplianceField

#Region " Member Variables "

    ''' <summary>
    ''' Set by cAutoComplianceFields.GetByTableNameFieldName and cleared only by ResetAdded.
    ''' </summary>
    Private _added As Boolean = False

    Private _Parser As FENRIZAParser = Nothing

#End Region

#Region " Constructors "

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    '****************************************************************************************
    '** Special Continuing Education for Grand Rah Three                
    '** ********************************************************************************
    '**
    '  You can not comment out constructors on a base class, 
    '  if the base class is marked as a serializable class.
    '  DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web,
    '  use the parameterized one with New(_DB_,_GlobalClass) instead
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region " Properties "

    Public Property Added() As Boolean
        Get
            Return Me._added
        End Get
        Set(ByVal Value As Boolean)
            _added = Value
        End Set
    End Property

    Public Property Parser() As FENRIZAParser
        Get
            ' Created on first read. CheckConditionals disposes and clears it, so the next check
            ' gets a new parser.
            If _Parser Is Nothing Then _Parser = New FENRIZAParser(False, False)
            Return _Parser
        End Get
        Set(ByVal value As FENRIZAParser)
            _Parser = value
        End Set
    End Property
#End Region

#Region " Methods - Public "

    ''' <summary>
    ''' Returns True when there are no conditional compares and the CompareClause result otherwise.
    ''' If evaluation throws, it logs a warning and returns False.
    ''' </summary>
    Public Function CheckConditionals(ByVal Item As FENRIZABaseClassItem, ByVal ParentCase As cCase) As Boolean

        Dim ConditionalPass As Boolean = True
        Try
            'check the conditional fields to see if they match else skip this one and go to the next field
            'needed to check for conditionals that failed, so use what was previously figured out as the default
            'value in the event this use is upgrading a database or somehow ended up with no conditionals
            'that would mean the default should have been given so we won't change it even if this was previous to the change
            Try
                'even if there is nothing in the conditional fields it still returns true by default if it doesn't fail so we can 
                'just use the value of ConditionalPass at the end of the Try Catch
                If ConditionalCompares.Length > 0 Then
                    ' Reading Me.Parser here creates the parser if none is set.
                    ConditionalPass = cAutoDocketField.CompareClause(Me.ConditionalCompares, Item, ParentCase, Me.GlobalClass, Me, Me.Parser)
                Else
                    ConditionalPass = True
                End If
            Catch ex As Exception
                GlobalClass.LogMessage("Could not parse conditional fields on autocomplianceid = " & Me.ID.ToString & " using item " & ElvaRo.Conversion.GetObjectName(Item) & " on Parent Case " & cGlobal.GetCaseString(ParentCase) & ": " & ex.Message, ex, TraceEventType.Warning, False)
                ' A rule whose conditions cannot be evaluated counts as failing, and the error is
                ' not rethrown.
                Return False
            End Try

            Return ConditionalPass
        Finally
            'make sure we release the parser no matter what
            If Me._Parser IsNot Nothing Then
                ' This also disposes a parser assigned through the Parser property, so an assigned
                ' parser lasts for only one call.
                _Parser.Dispose()
                _Parser = Nothing
            End If
        End Try
    End Function

#End Region

End Class
