Public Class PersistText

    Public Property ElementName As String = String.Empty
    Public Property FormName As String = String.Empty
    Public Property ParentName As String = String.Empty
    Public Property TextReplacement As String = String.Empty
    Public Property ControlType As String = String.Empty

    Public Property ControlName As String = String.Empty
    Public Property CurrentText As String = String.Empty
    Public Property ParentContainerName As String = String.Empty
    Public Property Hidden As Boolean = False


    ''' <summary>
    ''' Removes the digits 0-9 anywhere in the text, then trims. "Label12" gives "Label" and "12"
    ''' gives "". A Nothing text throws.
    ''' </summary>
    Public Shared Function StripNumbersFromText(ByVal text As String) As String
        Dim cleanText As String = String.Empty
        Dim numbers As String = "0123456789"
        Dim currentChar As String = String.Empty

        For i = 0 To text.Length - 1
            currentChar = text.Substring(i, 1)
            If Not numbers.Contains(currentChar) Then
                cleanText &= currentChar
            End If
        Next
        Return cleanText.Trim
    End Function

    Public ReadOnly Property FindControlName As String
        Get
            ' For these four control types the name to search for is the parent container's. The
            ' comparison is exact and case-sensitive.
            If ControlType = "UltraTab" OrElse ControlType = "ToolStripLabel" OrElse ControlType = "ToolStripMenuItem" OrElse ControlType = "ToolStripButton" Then
                Return ParentContainerName
            Else
                Return ControlName
            End If
        End Get
    End Property

    ''' <summary>
    ''' Searches depth-first and returns every match, with descendants before pcontrol itself. A
    ''' Nothing control or no match gives an empty list. Recursion depth follows the nesting depth.
    ''' </summary>
    Public Shared Function FindControl(ByVal pcontrol As Control, ByVal name As String) As List(Of Control)
        Dim ctrls As New List(Of Control)
        Dim iEnum As IEnumerator

        If pcontrol IsNot Nothing Then
            'No matter what we look at the in hand control for
            'a child which matches the name passed in.
            'Must start here first then work way down.
            iEnum = pcontrol.Controls.GetEnumerator
            While iEnum.MoveNext
                Dim oControl As Control = CType(iEnum.Current, Control)
                'First assume that the container control is perfect and 
                'has all controls we need.  See if here first because that control 
                'may be display only and have        All controls exposed.
                ctrls.AddRange(FindControl(oControl, name))
            End While

            'We checked all we needed.  Now see if we are the control in question.
            If pcontrol.Name = name Then ctrls.Add(pcontrol)

        End If

        Return ctrls

    End Function

    Public Shared Function GetControlName(ByVal pcontrol As Control) As String
        Dim oresult As String = String.Empty

        ' A Nothing control gives an empty string.
        If pcontrol IsNot Nothing Then
            'Get Control Name. If the control name stripped
            'of numbers is "", then there was no name, so use 
            'the class name.
            If StripNumbersFromText(pcontrol.Name) = "" Then
                oresult = pcontrol.GetType.Name
            Else
                oresult = pcontrol.Name
            End If
        End If

        Return oresult

    End Function


End Class
