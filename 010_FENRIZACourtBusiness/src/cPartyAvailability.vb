' Loads a party's availability slots from tblPartyAvailability into memory, grouped by the
' calendar day on which each slot starts, and answers whether a requested time span fits inside
' one stored slot. The constructor stores the party ID and connection string and then calls
' SetupDates once, so DateCol is filled before Contains is used. FENRIZAPartyAvailability holds
' one slot, formats it for display, and writes it back through a stored procedure on its own
' connection.
#Region " Imports "

Imports System.Collections.Generic
Imports System.Data
Imports System.Data.SqlClient
Imports ElvaRo.Conversion

#End Region 'End Imports


Public Class cPartyAvailability
    Implements IDisposable

#Region " Properties "

    ''' <summary>
    ''' Set only by the constructor. A value of zero or less makes SetupDates load nothing.
    ''' </summary>
    Private Property PartyID As Integer = 0
    Private Property ConnectionString As String = String.Empty
    ''' <summary>
    ''' Keys are the date part of each slot's StartDateTime, kept in ascending order by SortedList.
    ''' Each list holds that day's slots in the ascending start order the query returns. A slot that
    ''' runs past midnight is filed only under the day it starts.
    ''' </summary>
    Public DateCol As New SortedList(Of Date, List(Of FENRIZAPartyAvailability))

#End Region  'End Properties

#Region " Constructors "

    ''' <summary>
    ''' Creates a new cPartyAvailability and loads available datetimes
    ''' for passed party
    ''' </summary>
    ''' <param name="passed_partyID">ID of the party whose availability is loaded</param>
    ''' <param name="pconnectionString">Properly formatted Connection String</param>
    Public Sub New(ByVal passed_partyID As Integer, pconnectionString As String)
        PartyID = passed_partyID
        ConnectionString = pconnectionString
        SetupDates()
    End Sub

#End Region 'End Constructors

#Region " Methods "

    ''' <summary>
    ''' Sets up the date collection for the party based on database info
    ''' </summary>
    Private Sub SetupDates()
        ' Without a connection string or a positive party ID, DateCol stays empty and Contains
        ' returns False for every request.
        If ConnectionString.Trim.Length = 0 Then Return
        If Not PartyID > 0 Then Return

        Dim ds As New DataSet
        Using conn As New SqlConnection(ConnectionString)
            conn.Open()
            ' Only slots starting no more than 60 days before the current server time are read, so
            ' Contains never finds older availability.
            Dim comm As New SqlCommand("SELECT * FROM tblPartyAvailability WITH (NOLOCK) WHERE PartyID = " & PartyID.ToString & " AND StartDateTime >= DATEADD(day,-60,GETDATE()) ORDER BY StartDateTime", conn)
            Using da As New SqlDataAdapter(comm)
                da.Fill(ds)
            End Using
            conn.Close()
        End Using

        Dim startdatetime As Date = Nothing
        Dim enddatetime As Date = Nothing
        Dim partyavailabilityid As Integer = 0
        Dim rowPartyID As Integer = 0

        For Each row As DataRow In ds.Tables(0).Rows
            startdatetime = CDateFromObj(row.Item("StartDateTime"))
            enddatetime = CDateFromObj(row.Item("EndDateTime"))
            partyavailabilityid = CIntFromObj(row.Item("PartyAvailabilityID"))
            rowPartyID = CIntFromObj(row.Item("PartyID"))

            ' Comparing a Date with Nothing tests for the default Date value. Rows whose start or
            ' end converted to that default are skipped rather than grouped under the default day.
            If startdatetime = Nothing Or enddatetime = Nothing Then Continue For
            If Not DateCol.ContainsKey(startdatetime.Date) Then
                DateCol.Add(startdatetime.Date, New List(Of FENRIZAPartyAvailability))
            End If

            DateCol(startdatetime.Date).Add(New FENRIZAPartyAvailability(startdatetime, enddatetime, partyavailabilityid, rowPartyID))

        Next

    End Sub

    Public Function Contains(ByVal pstart As Date, ByVal pend As Date) As Boolean

        Dim dic = pstart
        Dim did = pend

        Dim found As Boolean = False
        ' A default or maximum start date returns False without any lookup.
        If dic = Nothing Or dic = Date.MaxValue Then Return found

        If DateCol.ContainsKey(dic.Date) Then
            ' Only slots filed under the request's start day are checked. A slot matches when it
            ' starts at or before pstart and ends at or after pend. For a slot from 09:00 to
            ' 12:00, a request from 10:00 to 11:00 passes both tests and returns True. A request
            ' from 11:00 to 13:00 fails because 12:00 is earlier than 13:00.
            Dim fitem As FENRIZAPartyAvailability = (From itm As FENRIZAPartyAvailability In DateCol(dic.Date) Where itm.StartDateTime <= dic And Not itm.EndDateTime < did).FirstOrDefault
            If fitem IsNot Nothing Then found = True
        End If

        Return found

    End Function

#End Region 'End Methods

#Region " IDisposable Support "

#Region " Properties "

    Private disposedValue As Boolean = False        ' To detect redundant calls

#End Region 'End Properties

#Region " Methods "

    ''' <summary>
    ''' This code added by Visual Basic to correctly implement the disposable pattern.
    ''' </summary>
    ''' <param name="disposing">Disposing flag</param>
    ''' <remarks>Added by Visual Basic</remarks>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)

        ' disposedValue makes a second Dispose call do nothing. The clearing below runs whatever
        ' the disposing flag is.
        If Not Me.disposedValue Then
            If disposing Then
            End If

            ' sterilize the date collection reference
            If DateCol IsNot Nothing Then
                ' Each per-day list is cleared before DateCol itself, so a list a caller still
                ' holds is emptied too.
                For Each itm As Date In DateCol.Keys
                    DateCol(itm).Clear()
                Next
                DateCol.Clear()
            End If


        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "

    ''' <summary>
    ''' This code added by Visual Basic to correctly implement the disposable pattern.
    ''' </summary>
    ''' <remarks>Added by Visual Basic</remarks>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region 'End IDisposable Support

#End Region 'End Methods

#End Region ' IDisposable Support

End Class

Public Class FENRIZAPartyAvailability

    Public Sub New(ByVal pstartdatetime As Date, ByVal penddatetime As Date, ByVal ppartyavailabilityid As Integer, ByVal ppartyid As Integer)
        StartDateTime = pstartdatetime
        EndDateTime = penddatetime
        PartyAvailabilityID = ppartyavailabilityid
        PartyID = ppartyid

    End Sub

    Public Property StartDateTime As DateTime = Nothing
    Public Property EndDateTime As DateTime = Nothing

    Public ReadOnly Property StartDate As String
        Get
            Return StartDateTime.ToString("MM/dd/yyyy")
        End Get
    End Property
    Public ReadOnly Property StartTime As String
        Get
            ' Uses a twelve-hour clock with spaces around the colon, so 14:05 becomes "02 : 05 PM"
            ' under a culture whose afternoon designator is PM.
            Return StartDateTime.ToString("hh : mm tt")
        End Get
    End Property
    Public ReadOnly Property EndTime As String
        Get
            Return EndDateTime.ToString("hh : mm tt")
        End Get
    End Property

    Public Overrides Function ToString() As String
        ' Two spaces separate the date, the English weekday name from DayOfWeek, and the "start -
        ' end" time range.
        Return String.Format("{0}  {1}  {2} - {3}", StartDate, StartDateTime.DayOfWeek.ToString, StartTime, EndTime)
    End Function

    Public Property PartyAvailabilityID As Integer = 0
    Public Property PartyID As Integer = 0
    Public Property VisibleInOfficerCalendar As Boolean = True

    ''' <summary>
    ''' Sends the slot's ID, party, start, end and the passed user ID to the stored procedure on a
    ''' new connection. It returns the first value of the result, converted with CIntFromObj.
    ''' PartyAvailabilityID on this object is not updated, so callers must store the returned ID
    ''' themselves.
    ''' </summary>
    Public Function Save(ByVal connectionString As String, ByVal userID As Integer) As Integer
        Dim availId As Integer = 0
        Using conn As New SqlConnection(connectionString)
            conn.Open()
            Using comm As New SqlCommand("win_AddEditPartyAvailability_2_7", conn)
                comm.CommandType = System.Data.CommandType.StoredProcedure
                Dim param As SqlParameter = Nothing

                param = comm.CreateParameter
                With param
                    .Value = PartyAvailabilityID
                    .SqlDbType = System.Data.SqlDbType.Int
                    .ParameterName = "PartyAvailabilityID"
                End With
                comm.Parameters.Add(param)

                param = comm.CreateParameter
                With param
                    .Value = PartyID
                    .SqlDbType = System.Data.SqlDbType.Int
                    .ParameterName = "PartyID"
                End With
                comm.Parameters.Add(param)

                param = comm.CreateParameter
                With param
                    .Value = StartDateTime
                    .SqlDbType = System.Data.SqlDbType.DateTime
                    .ParameterName = "StartDateTime"
                End With
                comm.Parameters.Add(param)

                param = comm.CreateParameter
                With param
                    .Value = EndDateTime
                    .SqlDbType = System.Data.SqlDbType.DateTime
                    .ParameterName = "EndDateTime"
                End With
                comm.Parameters.Add(param)

                param = comm.CreateParameter
                With param
                    .Value = userID
                    .SqlDbType = System.Data.SqlDbType.Int
                    .ParameterName = "UserID"
                End With
                comm.Parameters.Add(param)

                availId = CIntFromObj(comm.ExecuteScalar)

            End Using
        End Using
        Return availId
    End Function

End Class
