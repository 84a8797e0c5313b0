Imports FENRIZA.[Shared]

''' <summary>
''' Utility class containing methods used to transform DataReader 
''' output into Core Object output
''' </summary>
Public Module Utilities
    ''' <summary>
    ''' Converts a reader to its relevent core object (singular version)
    ''' </summary>
    ''' <typeparam name="T">Core object type</typeparam>
    ''' <param name="reader">DataReader from ExecuteDataReader()</param>
    ''' <returns>The core object</returns>
    Public Function ReaderToCoreObject(Of T As {New})(ByVal reader As DataReader) As T
        ' Returned unchanged when reader is Nothing or the query has no rows; an exception while
        ' building the row is passed on to the caller.
        Dim coreObject As New T
        Try
            If reader IsNot Nothing Then
                Dim builder As DynamicBuilder(Of T) = (DynamicBuilder(Of T).CreateBuilder(reader.Reader, Nothing, Nothing))
                ' Only the first row is built; any remaining rows are discarded when the reader is
                ' closed.
                If reader.Read = True Then
                    coreObject = builder.Build(reader.Reader)
                End If
            End If
        Finally
            If reader IsNot Nothing Then
                reader.Close()
            End If
        End Try
        Return coreObject
    End Function

    ''' <summary>
    ''' Converts a reader to its relevent core object (collection version)
    ''' </summary>
    ''' <typeparam name="R">Core Collection Type</typeparam>
    ''' <typeparam name="T">Core Object Type</typeparam>
    ''' <param name="reader">DataReader from ExecuteDataReader()</param>
    ''' <returns>The collection of core objects</returns>
    Public Function ReaderToCoreObjectCollection(Of R As {New, IList(Of T)}, T)(ByVal reader As DataReader) As R
        Dim objectList As New R
        Try
            If reader IsNot Nothing Then
                Dim coreObject As T
                ' The builder is created from the reader once, before the loop, and reused for
                ' every row.
                Dim builder As DynamicBuilder(Of T) = (DynamicBuilder(Of T).CreateBuilder(reader.Reader, Nothing, Nothing))
                ' An exception while building a row is passed on to the caller, so no partial
                ' list is returned.
                Do While reader.Reader.Read = True
                    coreObject = builder.Build(reader.Reader)
                    objectList.Add(coreObject)
                Loop
            End If
        Finally
            If reader IsNot Nothing Then
                reader.Close()
            End If
        End Try
        Return objectList
    End Function

End Module
